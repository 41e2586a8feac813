namespace DetectionEngine.Core.OperatingSystem.RawInfo
{
	using global::System;
	using global::System.Management;

	/// <summary>
	/// Operating system values read from the process environment.
	/// </summary>
	internal interface IOperatingSystemEnvironmentInformation
	{
		#region Properties

		/// <summary>
		/// Gets the name of the service pack.
		/// </summary>
		string ServicePack { get; }

		/// <summary>
		/// Gets the process architecture.
		/// </summary>
		int Architecture { get; }
		#endregion
	}
}
