/*
 * Root of the detected hardware tree, with one property per component area. Each property is
 * itself visitable, so a visitor given an IHardware can walk down to the CPU, chipset, system,
 * memory, disks and operating system, and to the lists of modems, wireless adapters and graphics
 * cards.
 */
using DetectionEngine.Core.Chipset;
using DetectionEngine.Core.Graphics;
using DetectionEngine.Core.HardDisk;
using DetectionEngine.Core.Memory;
using DetectionEngine.Core.Modem;
using DetectionEngine.Core.OperatingSystem;
using DetectionEngine.Core.System;
using DetectionEngine.Core.Wireless;

namespace DetectionEngine.Core
{
    public interface IHardware : IVisitable
    {
        DetectionEngine.Core.Cpu.ICpu Cpu { get; }

        IChipset Chipset { get; }

        IModemList Modems { get; }

        IWirelessList Wireless { get; }

        ISystem System { get; }

        IMemory Memory { get; }

        IHardDisk HardDisks { get; }

        IOperatingSystem OperatingSystem { get; }

        IGraphicCardList Graphics { get; }

    }
}
