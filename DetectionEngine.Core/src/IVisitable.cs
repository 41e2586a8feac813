/*
 * Double-dispatch visitor for the hardware tree. Each visitable type's Accept calls
 * visitor.Visit(this), and the compile-time type of this picks the matching Visit overload. A
 * visitor must therefore implement one overload for every node kind, with lists and their items
 * handled separately. Whether a list's items are visited is decided by the visitor, not by Accept.
 */
using DetectionEngine.Core.Chipset;
using DetectionEngine.Core.Cpu;
using DetectionEngine.Core.Graphics;
using DetectionEngine.Core.HardDisk;
using DetectionEngine.Core.Memory;
using DetectionEngine.Core.Modem;
using DetectionEngine.Core.OperatingSystem;
using DetectionEngine.Core.System;
using DetectionEngine.Core.Wireless;

namespace DetectionEngine.Core
{
    public interface IVisitable
    {
        /// <summary>
        /// Implementations pass themselves to the Visit overload for their own interface.
        /// </summary>
        void Accept(IVisitor visitor);
    }

    public interface IVisitor
    {
        void Visit(IHardware hardware);

        void Visit(IChipset chipset);

        void Visit(ICpu cpu);

        void Visit(IHardDisk hardDisks);

        void Visit(IMemory memory);

        void Visit(IModemList modemList);

        void Visit(IModem modem);

        void Visit(IOperatingSystem operatingSystem);

        void Visit(ISystem system);

        void Visit(IWirelessList wirelessList);

        void Visit(IWirelessAdapter wirelessAdapter);

        void Visit(IGraphicCardList graphicCardList);

        void Visit(IGraphicCard graphicCard);
    }
}
