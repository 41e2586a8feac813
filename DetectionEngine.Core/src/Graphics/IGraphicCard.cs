namespace DetectionEngine.Core.Graphics
{
	#region Using Directives

	#endregion

	/// <summary>
	/// One display adapter found on the machine.
	/// </summary>
	public interface IGraphicCard : IVisitable
	{
		#region Properties

		/// <summary>
		/// Intel Only:
		/// The integrated graphics.
		/// </summary>
		IntelGraphicsAbility IntelGraphicsAbility { get; }

		/// <summary>
		/// Gets the card manufacturer.
		/// </summary>
		GraphicsManufacturer Manufacturer { get; }

		/// <summary>
		/// Gets the internal name of the card.
		/// </summary>
		string Name { get; }

		/// <summary>
		/// Gets the name of the display device.
		/// </summary>
		string DisplayName { get; }

		/// <summary>
		/// Gets the size of the adapter ram in bytes.
		/// </summary>
		long AdapterRamInBytes { get; }

		/// <summary>
		/// Gets the size of the adapter ram in megabytes.
		/// </summary>
		double AdapterRamInMegabytes { get; }

		/// <summary>
		/// Gets a value indicating whether this instance is integrated.
		/// </summary>
		/// <value>True when this instance is integrated; otherwise, false.</value>
		bool IsIntegrated { get; }
		#endregion
	}
}
