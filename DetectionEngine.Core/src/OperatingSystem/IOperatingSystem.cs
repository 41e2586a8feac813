namespace DetectionEngine.Core.OperatingSystem
{
	#region Using Directives

	#endregion

	/// <summary>
	/// Combines system management values with environment values such as ServicePack and
	/// Architecture.
	/// </summary>
	public interface IOperatingSystem : IVisitable
	{
		#region Properties

		/// <summary>
		/// Gets the name of the operating system.
		/// </summary>
		string Name { get; }

		/// <summary>
		/// Gets the name of the service pack.
		/// </summary>
		string ServicePack { get; }

		/// <summary>
		/// Gets the build number.
		/// </summary>
		string BuildNumber { get; }

		/// <summary>
		/// Gets the version.
		/// </summary>
		string Version { get; }

		/// <summary>
		/// Gets the process architecture.
		/// </summary>
		int Architecture { get; }

		/// <summary>
		/// Gets the version.
		/// </summary>
		OSVersion OSVersion { get; }
		#endregion
	}
}
