namespace DetectionEngine.Core.OperatingSystem
{
	#region Using Directives

	using global::System.Management;

	#endregion

	/// <summary>
	/// This list does not include ALL possible values.
	/// </summary>
	public enum OSVersion
	{
		/// <summary>
		/// Windows31 is the first member and so the default, not Unknown.
		/// </summary>
		Windows31,
		Windows95,
		Windows98,
		Windows98SE,
		WindowsME,
		WindowsNT351,
		WindowsNT40,
		Windows2000,
		WindowsXP,
		Windows2003,
		WindowsVista,
		Windows2008,
		Windows7,
		WindowsCE,
		Unix,
		/// <summary>
		/// Use this when the version is not in the list.
		/// </summary>
		Unknown // invalid version.
	}
}
