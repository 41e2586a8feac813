/*
 * Gives callers one object from which each detected hardware area is read on demand.
 * LazyLoadedHardwareBase pairs every area with a loaded flag and a cached value: the first read of
 * a property calls the matching abstract factory, and later reads return the stored result,
 * including a null one, without calling it again. Hardware supplies factories that construct the
 * Detected implementations, and Detect is the public way to obtain one. The graphics factory reads
 * the OperatingSystem property, so reading Graphics first also creates and caches the operating
 * system object.
 */
using System;
using System.Reflection;
using log4net;
using DetectionEngine.Core.Cpu;
using DetectionEngine.Core.Cpu.RawInfo;
using DetectionEngine.Core.Providers;
using DetectionEngine.Core.Providers.CpuId;
using DetectionEngine.Core.Modem;
using DetectionEngine.Core.Wireless;
using DetectionEngine.Core.System;
using DetectionEngine.Core.Memory;
using DetectionEngine.Core.HardDisk;
using DetectionEngine.Core.OperatingSystem;
using DetectionEngine.Core.Graphics;
using DetectionEngine.Core.Chipset;

namespace DetectionEngine.Core
{
    /// <summary>
    /// Lazy loaded base class to be inherited by the hardware class.
    /// </summary>
    public abstract class LazyLoadedHardwareBase : IHardware
    {
        #region Private Members

        /// <summary>
        /// Each flag is kept apart from its value so that a factory returning null is still
        /// remembered as loaded and not called again on every read.
        /// </summary>
        private bool _cpuLoaded;
        private ICpu _cpu;

        private bool _chipsetLoaded;
        private IChipset _chipset;

        private bool _modemsLoaded;
        private IModemList _modems;

        private bool _wirelessLoaded;
        private IWirelessList _wireless;

        private bool _systemLoaded;
        private ISystem _system;

        private bool _memoryLoaded;
        private IMemory _memory;

        private bool _hardDisksLoaded;
        private IHardDisk _hardDisks;

        private bool _operatingSystemLoaded;
        private IOperatingSystem _operatingSystem;

        private bool _graphicsLoaded;
        IGraphicCardList _graphics;

        #endregion

        #region Abstract Methods

        /// <summary>
        /// Each factory runs from its property's first read. The flag is set only after the factory
        /// returns, so if a factory throws, the next read calls it again.
        /// </summary>
        protected abstract ICpu GetCpu();
        protected abstract IChipset GetChipset();
        protected abstract IModemList GetModemList();
        protected abstract IWirelessList GetWirelessList();
        protected abstract ISystem GetSystem();
        protected abstract IMemory GetMemory();
        protected abstract IHardDisk GetHardDisks();
        protected abstract IOperatingSystem GetOperatingSystem();
        protected abstract IGraphicCardList GetGraphics();

        #endregion

        #region IHardware Members

        public ICpu Cpu
        {
            get
            {
                if (!_cpuLoaded)
                {
                    _cpu = GetCpu();
                    _cpuLoaded = true;
                }
                return _cpu;
            }
        }

        public IChipset Chipset
        {
            get
            {
                if (!_chipsetLoaded)
                {
                    _chipset = GetChipset();
                    _chipsetLoaded = true;
                }
                return _chipset;
            }
        }

        public IModemList Modems
        {
            get
            {
                if (!_modemsLoaded)
                {
                    _modems = GetModemList();
                    _modemsLoaded = true;
                }
                return _modems;
            }
        }

        public IWirelessList Wireless
        {
            get
            {
                if (!_wirelessLoaded)
                {
                    _wireless = GetWirelessList();
                    _wirelessLoaded = true;
                }
                return _wireless;
            }
        }

        public ISystem System
        {
            get
            {
                if (!_systemLoaded)
                {
                    _system = GetSystem();
                    _systemLoaded = true;
                }
                return _system;
            }
        }

        public IMemory Memory
        {
            get
            {
                if (!_memoryLoaded)
                {
                    _memory = GetMemory();
                    _memoryLoaded = true;
                }
                return _memory;
            }
        }

        public IHardDisk HardDisks
        {
            get
            {
                if (!_hardDisksLoaded)
                {
                    _hardDisks = GetHardDisks();
                    _hardDisksLoaded = true;
                }
                return _hardDisks;
            }
        }

        public IOperatingSystem OperatingSystem
        {
            get
            {
                if (!_operatingSystemLoaded)
                {
                    _operatingSystem = GetOperatingSystem();
                    _operatingSystemLoaded = true;
                }
                return _operatingSystem;
            }
        }

        public IGraphicCardList Graphics
        {
            get
            {
                if (!_graphicsLoaded)
                {
                    _graphics = GetGraphics();
                    _graphicsLoaded = true;
                }
                return _graphics;
            }
        }
        #endregion

        /// <summary>
        /// Passes the whole object to visitor.Visit; any area the visitor reads is detected at that
        /// moment if it was not read before.
        /// </summary>
        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
    /// <summary>
    /// Main class for hardware detection.
    /// </summary>
    public class Hardware : LazyLoadedHardwareBase
    {
        /// <summary>
        /// Instance logger, looked up from LogManager each time a Hardware object is constructed.
        /// </summary>
        private readonly ILog Log = LogManager.GetLogger(typeof (Hardware));

        /// <summary>
        /// Creates an instance of the <see cref="Hardware"/> type enabling the caller to use the <see cref="Hardware"/> properties.
        /// </summary>
        /// <returns></returns>
        public static IHardware Detect()
        {
            // No detection happens here; each area is detected only when its property is first
            // read on the returned object.
            return new Hardware();
        }

        /// <summary>
        /// The engine version identifies exactly the version number of the detection engine in use.
        /// </summary>
        public static string EngineVersion
        {
            get
            {
                // Returns the four-part Version of the assembly holding this code, read again on
                // every access.
                Assembly executingAssembly = Assembly.GetExecutingAssembly();
                AssemblyName name = executingAssembly.GetName();
                return name.Version.ToString();
            }
        }

        /// <summary>
        /// Protected, so instances come from Detect or from subclasses; the constructor only logs
        /// the engine version.
        /// </summary>
        protected Hardware()
        {
            Log.DebugFormat("Initialised hardware detection engine. Version: {0}", EngineVersion);
        }

        /// <summary>
        /// Each factory returns a fresh Detected object, and the base class caches it.
        /// </summary>
        protected override ICpu GetCpu()
        {
            return new DetectedCpu();
        }

        protected override IChipset GetChipset()
        {
            return new DetectedChipset();
        }

        protected override IModemList GetModemList()
        {
            return new DetectedModemList();
        }

        protected override IWirelessList GetWirelessList()
        {
            return new DetectedWirelessList();
        }

        protected override ISystem GetSystem()
        {
            return new DetectedSystem();
        }

        protected override IMemory GetMemory()
        {
            return new DetectedMemory();
        }

        protected override IHardDisk GetHardDisks()
        {
            return new DetectedHardDisks();
        }

        protected override IOperatingSystem GetOperatingSystem()
        {
            return new DetectedOperatingSystem();
        }

        protected override IGraphicCardList GetGraphics()
        {
            // Passes the cached OperatingSystem property, so graphics detection reuses the same
            // operating system object instead of creating a second one.
            return new DetectedGraphicCardList(OperatingSystem);
        }

    }
}
