/*
 * Exposes BIOS, chipset, processor, memory, mainboard and system details through static properties
 * backed by a single ICpuIdProvider chosen on first use. The first access tries to build a
 * CpuIdWrapper around the CPU-ID SDK. If that constructor throws, the error is logged and a
 * BlankCpuIdProvider of default-valued models is used from then on. The wrapper queries the SDK
 * for each section only when that section is first read, then caches the resulting model, so later
 * reads return the same snapshot.
 */
using System;
using System.Collections.Generic;
using DetectionEngine.Core.Providers.CpuId.Models;
using log4net;

namespace DetectionEngine.Core.Providers.CpuId
{
    /// <summary>
    /// Static facade, so callers need no instance, and every property delegates through Provider.
    /// </summary>
    internal class CpuIdProvider
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(CpuIdProvider));

        private static ICpuIdProvider _provider;

        /// <summary>
        /// Chosen on first access and then kept. A failed SDK start is not retried, so every later
        /// read returns the blank provider's models.
        /// </summary>
        private static ICpuIdProvider Provider
        {
            get
            {
                if (_provider == null)
                {
                    try
                    {
                        _provider = new CpuIdWrapper();
                    }
                    catch (Exception e)
                    {
                        Log.Error("CPU-ID initialisation failed.", e);
                        _provider = new BlankCpuIdProvider();
                    }
                }
                return _provider;
            }
        }

        public static CpuID_Bios Bios
        {
            get { return Provider.Bios; }
        }
        
        public static CpuID_Chipset Chipset
        {
            get { return Provider.Chipset; }
        }

        public static CpuID_ProcessorList Processor
        {
            get { return Provider.Processor; }
        }

        public static CpuID_Memory Memory
        {
            get { return Provider.Memory; }
        }

        public static CpuID_Mainboard Mainboard
        {
            get { return Provider.Mainboard; }
        }

        public static CpuID_System System
        {
            get { return Provider.System; }
        }


        /// <summary>
        /// Implements ICpuIdProvider over the native SDK. Each model field below stays null until
        /// its property is first read.
        /// </summary>
        private class CpuIdWrapper : ICpuIdProvider, IDisposable
        {
            /// <summary>
            /// Passed unchanged as the configuration argument of the SDK Init call.
            /// </summary>
            public const uint CpuIdConfig = 2130706431;

            private readonly CPUIDSDK _sdk;
            
            private CpuID_Bios _bios;
            private CpuID_Chipset _chipset;
            private CpuID_ProcessorList _processorList;
            private CpuID_Mainboard _mainboard;
            private CpuID_System _system;
            private CpuID_Memory _memory;


            public CpuIdWrapper()
            {
                _sdk = new CPUIDSDK();
                // CreateInstance is called before Init. Init reports its outcome through the error
                // and lParam out values, where zero error means success.
                _sdk.CreateInstance();

                int error = 0, lParam = 0;
                _sdk.Init("", "cpuidsdk.dll", CpuIdConfig, ref error, ref lParam);
                // A non-zero error becomes a CpuIdInitialisationException, which the Provider
                // getter catches so that it can fall back to the blank provider.
                if (error != 0)
                {
                    String errorString = null;
                    switch ((uint) error)
                    {
                        case 0x0001:
                            // For error code 1, lParam selects a more specific message. For
                            // example, lParam 2 gives the expiry message, and any other unlisted
                            // lParam value is appended to a generic text.
                            switch ((uint) lParam)
                            {
                                case 0x01:
                                    errorString = 
                                        "You are running a trial version of the DLL SDK. In order to make it work, please run CPU-Z at the same time.";
                                    break;
                                case 0x02:
                                    errorString = 
                                        "Evaluation version has expired.";
                                    break;
                                default:
                                    errorString = "Eval version error " + lParam;
                                    break;
                            }
                            break;
                        case 0x0002:
                            // For error code 2, lParam is appended to the driver error message.
                            errorString = "Driver error " + lParam;
                            break;
                        case 0x0004:
                            errorString = "Virtual machine detected.";
                            break;
                        case 0x0008:
                            errorString = "SDK mutex locked.";
                            break;
                        default:
                            // Any other error code, such as 3, is reported by its number.
                            errorString = "Error code " + error;
                            break;
                    }

                    throw new CpuIdInitialisationException(errorString);
                }
            }

            /// <summary>
            /// Closes the SDK session and destroys its instance, undoing the constructor's
            /// CreateInstance and Init.
            /// </summary>
            public void Dispose()
            {
                if (_sdk != null)
                {
                    _sdk.Close();
                    _sdk.DestroyInstance();
                }
            }

            public CpuID_Bios Bios
            {
                get
                {
                    // Every section getter follows this pattern: when the cached field is null,
                    // query the SDK once, then return the cached object on all later reads.
                    if (_bios == null)
                    {
                        _bios = new CpuID_Bios
                        {
                            Date = _sdk.GetBIOSDate(),
                            Vendor = _sdk.GetBIOSVendor(),
                            Version = _sdk.GetBIOSVersion()
                        };
                    }
                    return _bios;
                }
            }

            public CpuID_Chipset Chipset
            {
                get
                {
                    if (_chipset == null)
                    {
                        // Northbridge and southbridge values are read together, so the first
                        // access makes six SDK calls.
                        _chipset = new CpuID_Chipset
                        {
                            Northbridge = new CpuID_Northbridge
                            {
                                Vendor = _sdk.GetNorthBridgeVendor(),
                                Revision = _sdk.GetNorthBridgeRevision(),
                                Model = _sdk.GetNorthBridgeModel()
                            },
                            Southbridge = new CpuID_Southbridge
                            {
                                Vendor = _sdk.GetSouthBridgeVendor(),
                                Revision = _sdk.GetSouthBridgeRevision(),
                                Model = _sdk.GetSouthBridgeModel()
                            }
                        };

                    }
                    return _chipset;
                }
            }

            public CpuID_ProcessorList Processor
            {
                get
                {
                    if (_processorList == null)
                    {
                        _processorList = new CpuID_ProcessorList();
                        // The processor count is read before the loop and used as its bound. With
                        // a count of zero, Processors is an empty list.
                        _processorList.NumberOfProcessors = _sdk.GetNumberOfProcessors();
                        _processorList.BusFrequency = _sdk.GetBusFrequency();

                        List<CpuID_Processor> processors = new List<CpuID_Processor>();
                        // Processors are indexed from 0, and every per-processor SDK call takes
                        // that index.
                        for (int i = 0; i < _processorList.NumberOfProcessors; i++)
                        {
                            CpuID_Processor processor = new CpuID_Processor
                            {
                                ProcessorId = _sdk.GetProcessorID(i),
                                NumberOfCores = _sdk.GetProcessorCoreCount(i),
                                TotalNumberOfThreads = _sdk.GetProcessorThreadCount(i),
                                Name = _sdk.GetProcessorName(i),
                                CodeName = _sdk.GetProcessorCodeName(i),
                                Specification = _sdk.GetProcessorSpecification(i),
                                Package = _sdk.GetProcessorPackage(i),
                                Stepping = _sdk.GetProcessorStepping(i),
                                ManufacturingProcess = _sdk.GetProcessorManufacturingProcess(i),
                                RatedBusFrequency = _sdk.GetProcessorRatedBusFrequency(i),
                                MaxCacheLevel = _sdk.GetProcessorMaxCacheLevel(i)
                            };

                            List<CpuID_ProcessorCore> cores = new List<CpuID_ProcessorCore>();
                            int   j = 0;

                            // Cores are addressed by processor index and core index, bounded by
                            // the core count read just above. For example, a processor at index 0
                            // that reports 4 cores produces calls with (0,0) through (0,3).
                            for (j = 0; j < processor.NumberOfCores; j++)
                            {
                                // Clock and temperature values are read once and cached with the
                                // rest, so later reads of Processor return the values from the
                                // first access.
                                CpuID_ProcessorCore core = new CpuID_ProcessorCore
                                {
                                    ClockFrequency = _sdk.GetProcessorCoreClockFrequency(i, j),
                                    ClockMultiplier = _sdk.GetProcessorCoreClockMultiplier(i, j),
                                    NumberOfThreads = _sdk.GetProcessorCoreThreadCount(i, j),
                                    Temperature = _sdk.GetProcessorCoreTemperature(i, j)
                                };

                                cores.Add(core);
                            }

                            processor.Cores = cores;
                            processors.Add(processor);
                        }

                        _processorList.Processors = processors;
                        
                    }

                    return _processorList;
                }
            }

            public CpuID_Memory Memory
            {
                get
                {
                    if (_memory == null)
                    {
                        // Memory values come from system-wide SDK calls that take no module or
                        // channel index.
                        _memory = new CpuID_Memory
                        {
                            Type = _sdk.GetMemoryType(),
                            Size = _sdk.GetMemorySize(),
                            ClockFrequency = _sdk.GetMemoryClockFrequency(),
                            NumberOfChannels = _sdk.GetMemoryNumberOfChannels(),
                            CASLatency = _sdk.GetMemoryCASLatency(),
                            RAStoCASDelay = _sdk.GetMemoryRAStoCASDelay(),
                            RASPrecharge = _sdk.GetMemoryRASPrecharge(),
                            TRAS = _sdk.GetMemoryTRAS(),
                            TRC = _sdk.GetMemoryTRC(),
                            CommandRate = _sdk.GetMemoryCommandRate()
                        };
                    }
                    return _memory;
                }
            }

            public CpuID_Mainboard Mainboard
            {
                get
                {
                    if (_mainboard == null)
                    {
                        // The mainboard serial number is read at the same time as vendor, model
                        // and revision, and cached with them.
                        _mainboard = new CpuID_Mainboard
                        {
                            Vendor = _sdk.GetMainboardVendor(),
                            Model = _sdk.GetMainboardModel(),
                            Revision = _sdk.GetMainboardRevision(),
                            SerialNumber = _sdk.GetMainboardSerialNumber()
                            
                        };
                    }
                    return _mainboard;
                }
            }

            public CpuID_System System
            {
                get
                {
                    if (_system == null)
                    {
                        // System identity values, including serial number and UUID, are read once
                        // and cached like the other sections.
                        _system = new CpuID_System
                        {
                            Manufacturer = _sdk.GetSystemManufacturer(),
                            Product = _sdk.GetSystemProductName(),
                            Version = _sdk.GetSystemVersion(),
                            SerialNumber = _sdk.GetSystemSerialNumber(),
                            UUID = _sdk.GetSystemUUID()
                        };
                    }
                    return _system;
                }
            }
        }
    }
}
