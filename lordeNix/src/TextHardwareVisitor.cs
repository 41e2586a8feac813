/*
 * Builds a plain-text report of detected hardware with the visitor pattern. Visit(IHardware)
 * writes the engine version, then calls Accept on each non-null component in a fixed order, and
 * each component comes back to its matching Visit overload. Every overload appends one line to the
 * same StringBuilder. List components write a heading line and then dispatch to each item, whose
 * lines are indented by two spaces. ResultText returns everything appended so far, so visiting a
 * second hardware object with the same instance appends to the earlier text instead of replacing
 * it.
 */
using System.Text;
using DetectionEngine.Core;
using DetectionEngine.Core.Chipset;
using DetectionEngine.Core.Cpu;
using DetectionEngine.Core.Graphics;
using DetectionEngine.Core.HardDisk;
using DetectionEngine.Core.Memory;
using DetectionEngine.Core.Modem;
using DetectionEngine.Core.OperatingSystem;
using DetectionEngine.Core.System;
using DetectionEngine.Core.Wireless;

namespace lordeNix
{
    /// <summary>
    /// The text counterpart of XmlHardwareVisitor: a readable dump of every component, one line
    /// each, in ResultText.
    /// </summary>
    public class TextHardwareVisitor : IVisitor
    {
        /// <summary>
        /// Shared by every Visit overload and never cleared, so the report only grows for the life
        /// of the visitor.
        /// </summary>
        private readonly StringBuilder _text = new StringBuilder();

        public string ResultText
        {
            get { return _text.ToString(); }
        }

        /// <summary>
        /// Uses string.Format rules and ends each entry with a line break, so each call adds one
        /// report line unless an argument itself holds line breaks.
        /// </summary>
        private void Line(string format, params object[] args)
        {
            _text.AppendFormat(format, args).AppendLine();
        }

        public void Visit(IHardware hardware)
        {
            // The version comes from the static Hardware.EngineVersion, not from the visited
            // object.
            Line("Engine version: {0}", Hardware.EngineVersion);
            // A null component is skipped and its line is simply missing from the report. The
            // order of these calls is the order of sections in the text, so Graphics is printed
            // after OperatingSystem.
            if (hardware.Chipset != null) hardware.Chipset.Accept(this);
            if (hardware.Cpu != null) hardware.Cpu.Accept(this);
            if (hardware.HardDisks != null) hardware.HardDisks.Accept(this);
            if (hardware.Memory != null) hardware.Memory.Accept(this);
            if (hardware.Modems != null) hardware.Modems.Accept(this);
            if (hardware.OperatingSystem != null) hardware.OperatingSystem.Accept(this);
            if (hardware.Graphics != null) hardware.Graphics.Accept(this);
            if (hardware.System != null) hardware.System.Accept(this);
            if (hardware.Wireless != null) hardware.Wireless.Accept(this);
        }

        public void Visit(IChipset chipset)
        {
            Line("Chipset: northbridge family {0}, model {1}", chipset.NorthbridgeFamily, chipset.NorthbridgeModel);
        }

        public void Visit(ICpu cpu)
        {
            // A missing family or model prints as Other, and a missing model's star rating as 0.
            // For the desktop test's i7-2600K, this gives "family CoreI7, model 2600K".
            Line("CPU: {0} {1}, family {2}, model {3}, mobile {4}, ULV {5}, small form factor {6}, star rating {7}",
                 cpu.Manufacturer, cpu.Name,
                 cpu.Family == null ? "Other" : cpu.Family.Brand.ToString(),
                 cpu.Model == null ? "Other" : cpu.Model.Name,
                 cpu.IsMobile, cpu.IsUltraLowVoltage, cpu.IsSmallFormFactor,
                 cpu.Model == null ? 0 : cpu.Model.StarRating);
        }

        public void Visit(IHardDisk hardDisks)
        {
            // Both totals are printed exactly as the component reports them, with default number
            // formatting and no rounding.
            Line("Hard disks: {0} GB ({1} GB as the manufacturer counts)",
                 hardDisks.TotalCapacityInGigaBytes, hardDisks.TotalManufacturerCapacityInGigaBytes);
        }

        public void Visit(IMemory memory)
        {
            Line("Memory: {0}", memory.TotalCapacity);
        }

        public void Visit(IModemList modemList)
        {
            // The heading is written even when the list is empty, so a machine with no modems
            // still gets a bare "Modems:" line.
            Line("Modems:");
            foreach (IModem modem in modemList)
            {
                modem.Accept(this);
            }
        }

        public void Visit(IModem modem)
        {
            // The two leading spaces mark the modem as an item under the preceding heading.
            Line("  Modem: {0} ({1})", modem.Name, modem.Type);
        }

        public void Visit(IOperatingSystem operatingSystem)
        {
            Line("Operating system: {0} {1}, build {2}, version {3}, {4}-bit",
                 operatingSystem.Name, operatingSystem.ServicePack, operatingSystem.BuildNumber,
                 operatingSystem.Version, operatingSystem.Architecture);
        }

        public void Visit(ISystem system)
        {
            Line("System: {0} {1}, mobile {2}, BIOS {3} ({4}), battery {5}",
                 system.Manufacturer, system.Model, system.IsMobile, system.BiosVersion, system.BiosDate, system.HasBattery);
        }

        public void Visit(IWirelessList wirelessList)
        {
            Line("Wireless:");
            foreach (IWirelessAdapter adapter in wirelessList)
            {
                adapter.Accept(this);
            }
        }

        public void Visit(IWirelessAdapter wirelessAdapter)
        {
            // A wireless adapter with no catalogue model prints as Other. IsWiMaxCapable is
            // printed as given, so an unknown value shows as empty text.
            Line("  Adapter: {0}, model {1}, WiMax {2}", wirelessAdapter.Name,
                 wirelessAdapter.Model == null ? "Other" : wirelessAdapter.Model.DisplayName,
                 wirelessAdapter.IsWiMaxCapable);
        }

        public void Visit(IGraphicCardList graphicCardList)
        {
            // When there is no primary card, a null argument is passed, and string.Format renders
            // it as empty text instead of failing.
            Line("Graphics: Intel capability {0}, in use {1}, wireless display {2}",
                 graphicCardList.IntelGraphicsAbility,
                 graphicCardList.PrimaryCard == null ? null : graphicCardList.PrimaryCard.Name,
                 graphicCardList.HasWirelessDisplay);
            foreach (IGraphicCard card in graphicCardList)
            {
                card.Accept(this);
            }
        }

        public void Visit(IGraphicCard graphicCard)
        {
            // DisplayName is used when set, and Name only when DisplayName is null. The desktop
            // test expects the Radeon with 1073741824 bytes of adapter RAM to print "1024 MB".
            Line("  Adapter: {0} {1}, {2} MB, integrated {3}", graphicCard.Manufacturer,
                 graphicCard.DisplayName ?? graphicCard.Name, graphicCard.AdapterRamInMegabytes, graphicCard.IsIntegrated);
        }
    }
}
