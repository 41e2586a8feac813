/*
 * Supplies default-constructed CPU-ID model objects, used in place of SDK data when the SDK cannot
 * be initialised. Each object is created once per instance.
 */
using System;
using DetectionEngine.Core.Providers.CpuId.Models;

namespace DetectionEngine.Core.Providers.CpuId
{
    internal class BlankCpuIdProvider : ICpuIdProvider
    {
        /// <summary>
        /// Every property returns the same instance on each call, so any change a caller makes to
        /// one of these objects is seen by later callers.
        /// </summary>
        private readonly CpuID_Bios _bios = new CpuID_Bios();
        private readonly CpuID_Chipset _chipset = new CpuID_Chipset();
        private readonly CpuID_ProcessorList _processor = new CpuID_ProcessorList();
        private readonly CpuID_Memory _memory = new  CpuID_Memory();
        private readonly CpuID_Mainboard _mainboard = new CpuID_Mainboard();
        private readonly CpuID_System _system = new CpuID_System();

        public CpuID_Bios Bios
        {
            get { return _bios; }
        }

        public CpuID_Chipset Chipset
        {
            get { return _chipset; }
        }

        public CpuID_ProcessorList Processor
        {
            get { return _processor; }
        }

        public CpuID_Memory Memory
        {
            get { return _memory; }
        }

        public CpuID_Mainboard Mainboard
        {
            get { return _mainboard; }
        }

        public CpuID_System System
        {
            get { return _system; }
        }
    }
}
