namespace DetectionEngine.Core.OperatingSystem.RawInfo
{
	using global::System;
	using global::System.Management;

	/// <summary>
	/// Operating system values read from system management queries, kept as the strings returned.
	/// </summary>
	internal interface IOperatingSystemWmiInformation
	{
		#region Properties

		/// <summary>
		/// Gets the name of the operating system.
		/// </summary>
		string Name { get; }

		/// <summary>
		/// Gets the build number.
		/// </summary>
		string BuildNumber { get; }

		/// <summary>
		/// Gets the version.
		/// </summary>
		string Version { get; }

		#endregion
	}
}
