namespace DetectionEngine.Core.Graphics
{
	#region Using Directives

	#endregion

	/// <summary>
	/// Intel graphics level of the machine. None is the first member and so the default.
	/// </summary>
	public enum IntelGraphicsAbility
	{
		/// <summary>
		/// None of the intell integrated or graphics card installed.
		/// </summary>
		None,

		/// <summary>
		/// Gets the G45 capable integrated graphics.
		/// </summary>
		G45,

		/// <summary>
		/// Gets the GM45 capable integrated graphics.
		/// </summary>
		GM45,

		/// <summary>
		/// Gets the GMA capable integrated graphics.
		/// </summary>
		GMA,

		/// <summary>
		/// Gets the HD2000 capable integrated graphics.
		/// </summary>
		HD2000,

		/// <summary>
		/// Gets the HD3000 capable integrated graphics.
		/// </summary>
		HD3000
	}
}
