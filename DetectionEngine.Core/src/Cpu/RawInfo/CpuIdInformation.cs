using System;
using DetectionEngine.Core.Providers.CpuId;
using log4net;

namespace DetectionEngine.Core.Cpu.RawInfo
{
    /// <summary>
    /// Holds the first processor reported by the CPU-Z provider. On no processors or any exception,
    /// Name and CodeName stay null and ManufacturingProcess stays -1.
    /// </summary>
    internal class CpuIdInformation : ICpuIdInformation
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof (CpuIdInformation));

        public CpuIdInformation()
        {
            Log.Info("Loading CPU information from CPU-Z...");

            CodeName = null;
            ManufacturingProcess = -1;
            Name = null;
            try
            {
                if (CpuIdProvider.Processor != null && CpuIdProvider.Processor.NumberOfProcessors > 0)
                {
                    // Only the first processor is used; the loop breaks after one pass, so
                    // multi-socket machines report socket zero only.
                    foreach (Providers.CpuId.Models.CpuID_Processor processor in CpuIdProvider.Processor.Processors)
                    {
                        CodeName = processor.CodeName;
                        // Rounded to three decimals, for example 0.03249 becomes 0.032. A value
                        // that cannot be converted throws into the catch below, leaving Name and
                        // CodeName null.
                        ManufacturingProcess = Math.Round(Convert.ToDouble(processor.ManufacturingProcess),3);
                        Name = processor.Name;
                        break;
                    }

                    Log.DebugFormat("CPU-ID CPU information: Name = {0}, CodeName = {1}, ManufacturingProcess = {2}",
                        Name, CodeName, ManufacturingProcess);
                    Log.Info("CPU information loaded successfully from CPU-ID.");
                }
                else
                {
                    Log.Error("Error while loading CPU information from CPU-ID. No processors were found.");
                }
            }
            catch (global::System.Exception ex)
            {
                Log.Error("Exception while loading CPU information from CPU-Z.", ex);
            }
        }

        /// <summary>
        /// Model name. Same as Win32_Processor.Name except in some instances when WMI info is incorrect e.g. for Core i7-930
        /// </summary>
        public string Name { get; private set; }

        /// <summary>
        /// Used to group similar models based on their characteristics. E.g. i5-430M and i5-520M would be CodeName="Arrandale"
        /// </summary>
        public string CodeName { get; private set; }

        /// <summary>
        /// E.g. in nm. Core 2 Duo would typically have '45' and Core i5/Core i7 would typically have '32' for manufacturing process
        /// </summary>
        public double ManufacturingProcess { get; private set; }
    }
}
