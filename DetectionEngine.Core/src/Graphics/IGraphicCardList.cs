namespace DetectionEngine.Core.Graphics
{
	#region Using Directives

	using global::System.Collections.Generic;

	#endregion

	/// <summary>
	/// Every card found, plus values that apply to the machine as a whole.
	/// </summary>
	public interface IGraphicCardList : IEnumerable<IGraphicCard>, IVisitable
	{
		#region Properties

		/// <summary>
		/// Intel Only:
		/// The integrated graphics.
		/// </summary>
		IntelGraphicsAbility IntelGraphicsAbility { get; }

		/// <summary>
		/// The card treated as main, chosen from those in this list.
		/// </summary>
		IGraphicCard PrimaryCard { get; }

		/// <summary>
		/// Gets a value indicating whether [this instance is wireless].
		/// </summary>
		/// <value><c>true</c> if [this instance is wireless]; otherwise, <c>false</c>.</value>
		bool HasWirelessDisplay { get; }

		#endregion
	}
}
