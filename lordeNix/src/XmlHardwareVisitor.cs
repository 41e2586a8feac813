/*
 * Turns the detected hardware tree into a <profile> XML document using double dispatch. Each
 * component's Accept calls back the matching Visit overload here. Visit(IHardware) must come
 * first: it creates the detached <hardware> element, calls Accept on each non-null component in a
 * fixed order, and attaches <hardware> to the profile only at the end. The per-section element
 * fields carry state between calls: disks and memory share one <storage> element, and the chipset
 * and CPU visits pass the small-form-factor flag to each other. Reusing one instance for a second
 * hardware tree would add a second <hardware> element to the same document.
 */
using System;
using System.Collections.Generic;
using System.Xml;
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
using Infrastructure.Wireless;
using Infrastructure.Cpus;

namespace lordeNix
{
    /// <summary>
    /// An IHardwareVisitor that converts hardware information into an XML document.
    /// </summary>
    public class XmlHardwareVisitor : IVisitor
    {
        // XML version history:
        // 2.0 Added the <hardware> wrapper element, and changed to using factories to create adapters
        // 2.1 Fixed HD broken object, ChipsetXXX -> Chipset
        private const string XmlVersion = "2.2";

        #region Private fields

        private XmlDocument _doc;
        private XmlElement _profileEl;
        private XmlElement _hardwareEl; // New in 2.0
        private XmlElement _chipsetEl;
        private XmlElement _cpuEl;
        private XmlElement _storageEl;
        private XmlElement _modemEl;
        private XmlElement _operatingSystemEl;
        private XmlElement _systemEl;
        private XmlElement _biosEl;
        private XmlElement _wirelessEl;
        private XmlElement _graphicsEl;
        private XmlElement _powerEl;
        /// <summary>
        /// Holds the CPU's small-form-factor flag when the CPU is visited before any
        /// &lt;chipset&gt; element exists, so that a later chipset visit can write it. It stays
        /// null otherwise.
        /// </summary>
        private bool? _isSmallFormFactor = null;

        #endregion Private fields

        #region Ctor

        /// <summary>
        /// Initializes a new instance of the <see cref="XmlHardwareVisitor"/> class.
        /// </summary>
        public XmlHardwareVisitor()
        {
            _doc = new XmlDocument();
            // The declaration node is added before the root, so it comes first when the document
            // is saved.
            _doc.AppendChild(_doc.CreateXmlDeclaration("1.0", "utf-8", null));

            _profileEl = _doc.CreateElement("profile");
            _profileEl.SetAttribute("xmlVersion", XmlVersion);
            _profileEl.SetAttribute("engineVersion", Hardware.EngineVersion);
            _doc.AppendChild(_profileEl);
        }

        #endregion Ctor

        /// <summary>
        /// Gets the resulting XML document.
        /// </summary>
        public XmlDocument ResultXml
        {
            get { return _doc; }
        }

        #region IHardwareVisitor members

        /// <summary>
        /// Called on the root object to start the process.
        /// </summary>
        /// <param name="hardware">The root hardware object (IHardware).</param>
        public void Visit(IHardware hardware)
        {
            // Every later visit appends to this element, so it must exist before any component's
            // Accept runs. It joins the document only at the end of this method.
            _hardwareEl = _doc.CreateElement("hardware"); // New for 2.0
            // The chipset is visited before the CPU, so when the CPU visit runs, _chipsetEl is
            // already set if a chipset exists.
            if (hardware.Chipset != null) hardware.Chipset.Accept(this);
            if (hardware.Cpu != null) hardware.Cpu.Accept(this);
            if (hardware.HardDisks != null) hardware.HardDisks.Accept(this);
            if (hardware.Memory != null) hardware.Memory.Accept(this);
            if (hardware.Modems != null) hardware.Modems.Accept(this);
            if (hardware.OperatingSystem != null) hardware.OperatingSystem.Accept(this);
            if (hardware.Graphics != null) hardware.Graphics.Accept(this);

            if (hardware.System != null)
            {
                // The hardware-level isMobile attribute comes from the system component, not from
                // the CPU's own isMobile value.
                _hardwareEl.SetAttribute("isMobile", hardware.System.IsMobile.ToString()); // New for 2.0
                hardware.System.Accept(this);
            }
            if (hardware.Wireless != null) hardware.Wireless.Accept(this);

            _profileEl.AppendChild(_hardwareEl);
        }

        /// <summary>
        /// Visits all known chipset object models.
        /// </summary>
        /// <param name="chipset">The chipset object.</param>
        public void Visit(IChipset chipset)
        {
            _chipsetEl = _doc.CreateElement("chipset");
            // Enum.GetName writes the enum member's name, not its numeric value.
            _chipsetEl.SetAttribute("northbridgeFamily", Enum.GetName(typeof(ChipsetFamily), chipset.NorthbridgeFamily));

            XmlElement el = _doc.CreateElement("northbridgeModel");
            el.InnerText = chipset.NorthbridgeModel;
            _chipsetEl.AppendChild(el);

            // This only fires when a CPU was visited before this chipset and left its flag in
            // _isSmallFormFactor.
            if (_isSmallFormFactor.HasValue)
                _chipsetEl.SetAttribute("smallFormFactor", _isSmallFormFactor.ToString());
            _hardwareEl.AppendChild(_chipsetEl); // 2.0
        }

        /// <summary>
        /// Visits all known CPU object models.
        /// </summary>
        /// <param name="cpu">The CPU object.</param>
        public void Visit(ICpu cpu)
        {
            _cpuEl = _doc.CreateElement("cpu");
            if (cpu.Family != null)
            {
                // The family attribute is the name of the family's Brand enum value; a missing
                // family is written as "Other".
                _cpuEl.SetAttribute("family", System.Enum.GetName(typeof(Brand), cpu.Family.Brand));
            }
            else
            {
                _cpuEl.SetAttribute("family", "Other");
            }
            // Nullable flags are written as "False" when unknown; otherwise bool.ToString gives
            // "True" or "False".
            _cpuEl.SetAttribute("isMobile", cpu.IsMobile == null ? "False" : cpu.IsMobile.ToString());
            _cpuEl.SetAttribute("ultraLowVoltage", cpu.IsUltraLowVoltage == null ? "False" : cpu.IsUltraLowVoltage.ToString());
            _cpuEl.SetAttribute("starRating", cpu.Model == null ? "0" : cpu.Model.StarRating.ToString());

            // Optional capabilities are found by casting the model to a capability interface. A
            // model that lacks the interface, or no model at all, yields "False" here and an empty
            // element below.
            ISecondGeneration secondGenCpu = cpu.Model as ISecondGeneration;
            _cpuEl.SetAttribute("secondGeneration", secondGenCpu == null ? "False" : secondGenCpu.SecondGeneration.ToString());

            XmlElement el = _doc.CreateElement("clockSpeed");
            // The custom format "##.###" rounds to three decimals and drops trailing zeros. For
            // example, 2.666666 becomes "2.667" and 2.5 becomes "2.5". The element stays empty
            // when there is no model.
            if (cpu.Model != null) el.InnerText = String.Format("{0:##.###}", cpu.Model.ClockSpeed);
            _cpuEl.AppendChild(el);

            ITurboBoostEnabled turboCpu = cpu.Model as ITurboBoostEnabled;
            XmlElement turboMaxEl = _doc.CreateElement("maxTurboBoost");
            if (turboCpu != null)
            {
                turboMaxEl.InnerText = String.Format("{0:##.###}", turboCpu.MaxTurboFrequency);
            }
            _cpuEl.AppendChild(turboMaxEl);

            el = _doc.CreateElement("manufacturer");
            el.InnerText = Enum.GetName(typeof(CpuManufacturer), cpu.Manufacturer);
            _cpuEl.AppendChild(el);

            el = _doc.CreateElement("name");
            // The display name from the matched model is preferred, and the raw detected name is
            // the fallback when there is no model.
            el.InnerText = cpu.Model == null ? cpu.Name : cpu.Model.DisplayName;
            _cpuEl.AppendChild(el);

            el = _doc.CreateElement("model");
            el.InnerText = cpu.Model == null ? "Other" : cpu.Model.Name;
            _cpuEl.AppendChild(el);

            _hardwareEl.AppendChild(_cpuEl); // 2.0

            // If the chipset element already exists, the flag is written straight onto it (null
            // becomes "False"). If not, it is kept for a later chipset visit, with null stored as
            // false.
            if (_chipsetEl != null)
                _chipsetEl.SetAttribute("smallFormFactor", cpu.IsSmallFormFactor == null ? "False" : cpu.IsSmallFormFactor.ToString());
            else
                _isSmallFormFactor = cpu.IsSmallFormFactor ?? false;
        }

        /// <summary>
        /// Visits all known HardDisk object models.
        /// </summary>
        /// <param name="hardDisks">The hard disks.</param>
        public void Visit(IHardDisk hardDisks)
        {
            // The <storage> element is created on first use by either the disk or the memory visit
            // and then shared. Because disks are visited before memory, <hdd> children come before
            // <ram>.
            if (_storageEl == null)
            {
                _storageEl = _doc.CreateElement("storage");
                _hardwareEl.AppendChild(_storageEl); // 2.0
            }

            XmlElement el = _doc.CreateElement("hdd");
            el.InnerText = hardDisks.TotalManufacturerCapacityInGigaBytes.ToString();
            _storageEl.AppendChild(el);
        }

        /// <summary>
        /// Visits all known Memory object models.
        /// </summary>
        /// <param name="memory">The memory object.</param>
        public void Visit(IMemory memory)
        {
            if (_storageEl == null)
            {
                _storageEl = _doc.CreateElement("storage");
                _hardwareEl.AppendChild(_storageEl); // 2.0
            }

            XmlElement el = _doc.CreateElement("ram");
            el.InnerText = memory.TotalCapacity.ToString();
            _storageEl.AppendChild(el);
        }

        /// <summary>
        /// Visits all known ModemList object models.
        /// </summary>
        /// <param name="modemList">The modem list.</param>
        public void Visit(IModemList modemList)
        {
            // The <modems> element is appended even when no modem qualifies, so an empty element
            // means none were written.
            _modemEl = _doc.CreateElement("modems");
            foreach (IModem modem in modemList)
            {
                modem.Accept(this);
            }
            _hardwareEl.AppendChild(_modemEl);
        }

        /// <summary>
        /// Visits all known Modem object models.
        /// </summary>
        /// <param name="modem">The modem.</param>
        public void Visit(IModem modem)
        {
            // Only 3G modems are written; every other modem type is skipped without any output.
            if (modem.Type == ModemType.ThreeG)
            {
                XmlElement el = _doc.CreateElement("modem");
                el.SetAttribute("type", "3G");
                el.InnerText = modem.Name;
                _modemEl.AppendChild(el);
            }
        }

        /// <summary>
        /// Visits all known OperationSystem object models.
        /// </summary>
        /// <param name="operatingSystem">The operating system.</param>
        public void Visit(IOperatingSystem operatingSystem)
        {
            _operatingSystemEl = _doc.CreateElement("operatingSystem");

            XmlElement el = _doc.CreateElement("name");
            el.InnerText = operatingSystem.Name;
            _operatingSystemEl.AppendChild(el);

            el = _doc.CreateElement("servicePack");
            el.InnerText = operatingSystem.ServicePack;
            _operatingSystemEl.AppendChild(el);

            el = _doc.CreateElement("buildNumber");
            el.InnerText = operatingSystem.BuildNumber;
            _operatingSystemEl.AppendChild(el);

            el = _doc.CreateElement("version");
            el.InnerText = operatingSystem.Version;
            _operatingSystemEl.AppendChild(el);

            el = _doc.CreateElement("architecture");
            el.InnerText = operatingSystem.Architecture.ToString();
            _operatingSystemEl.AppendChild(el);

            _hardwareEl.AppendChild(_operatingSystemEl); // 2.0
        }

        /// <summary>
        /// Visits all known ISystem object models.
        /// </summary>
        /// <param name="system">The system.</param>
        public void Visit(ISystem system)
        {
            // Store the system info
            {
                // System, BIOS and power information become three sibling elements directly under
                // <hardware>, not nested inside <system>.
                _systemEl = _doc.CreateElement("system");

                XmlElement el = _doc.CreateElement("manufacturer");
                el.InnerText = system.Manufacturer;
                _systemEl.AppendChild(el);

                el = _doc.CreateElement("model");
                el.InnerText = system.Model;
                _systemEl.AppendChild(el);
                _hardwareEl.AppendChild(_systemEl); 
            }

            // Store the BIOS info
            {
                _biosEl = _doc.CreateElement("bios");

                XmlElement el = _doc.CreateElement("version");
                el.InnerText = system.BiosVersion;
                _biosEl.AppendChild(el);

                el = _doc.CreateElement("date");
                el.InnerText = system.BiosDate;
                _biosEl.AppendChild(el);
                _hardwareEl.AppendChild(_biosEl); 
            }

            // Store the power info
            {
                _powerEl = _doc.CreateElement("power");
                _powerEl.SetAttribute("hasBattery", system.HasBattery.ToString());
                _hardwareEl.AppendChild(_powerEl); 
            }
        }

        /// <summary>
        /// Visits all known IWireless object models.
        /// </summary>
        /// <param name="wirelessList">The wireless list.</param>
        public void Visit(IWirelessList wirelessList)
        {
            // Adapter visits append into _wirelessEl, so it must be created before the loop runs.
            _wirelessEl = _doc.CreateElement("wireless");
            foreach (IWirelessAdapter wirelessAdapter in wirelessList)
            {
                wirelessAdapter.Accept(this);
            }
            _hardwareEl.AppendChild(_wirelessEl); // 2.0
        }

        /// <summary>
        /// Derives a family label from the runtime class name by cutting it at the first "Family".
        /// For example, a class named "XyzFamily" gives "Xyz", and any text after "Family" is
        /// dropped too. A name without "Family" is returned whole, and a null family gives "Other".
        /// </summary>
        public static string GetWirelessFamilyName(IWirelessFamily family)
        {
            if (family == null) return "Other";

            string name = family.GetType().Name;
            int familyIndex = name.IndexOf("Family");
            if (familyIndex != -1) name = name.Remove(familyIndex);
            return name;
        }

        /// <summary>
        /// Same name-trimming rule, cut at "CpuFamily". This method calls GetType without a null
        /// check, so the family must be non-null.
        /// </summary>
        public static string GetCpuFamilyName(ICpuFamily family)
        {
            string name = family.GetType().Name;
            int familyIndex = name.IndexOf("CpuFamily");

            if (familyIndex != -1) name = name.Remove(familyIndex);

            return name;
        }

        /// <summary>
        /// Visits all known IWirelessAdapter object models.
        /// </summary>
        /// <param name="wirelessAdapter">The wireless adapter.</param>
        public void Visit(IWirelessAdapter wirelessAdapter)
        {
            XmlElement adapterEl = _doc.CreateElement("adapter");
            // With no matched model, the adapter is labelled family "Other", model "Other" and
            // brand "None". The model attribute is the model's runtime class name.
            adapterEl.SetAttribute("family", wirelessAdapter.Model == null ? "Other" : GetWirelessFamilyName(wirelessAdapter.Model.Family));
            adapterEl.SetAttribute("model", wirelessAdapter.Model == null ? "Other" : wirelessAdapter.Model.GetType().Name);
            adapterEl.SetAttribute("brand", wirelessAdapter.Model == null ? "None" : Enum.GetName(typeof(WirelessBrand), wirelessAdapter.Model.Brand));

            XmlElement el = _doc.CreateElement("name");
            el.InnerText = wirelessAdapter.Model == null ? wirelessAdapter.Name : wirelessAdapter.Model.DisplayName;
            adapterEl.AppendChild(el);

            XmlElement supportedStandardsEl = _doc.CreateElement("supportedStandards");
            // The a/b/g/n entries come only from a matched model. The <wimax> entry below is
            // always added, and null capability becomes "False".
            if (wirelessAdapter.Model != null)
            {
                XmlElement a = _doc.CreateElement("a");
                a.InnerText = wirelessAdapter.Model.SupportedStandards.A.ToString();
                supportedStandardsEl.AppendChild(a);

                XmlElement b = _doc.CreateElement("b");
                b.InnerText = wirelessAdapter.Model.SupportedStandards.B.ToString();
                supportedStandardsEl.AppendChild(b);

                XmlElement g = _doc.CreateElement("g");
                g.InnerText = wirelessAdapter.Model.SupportedStandards.G.ToString();
                supportedStandardsEl.AppendChild(g);

                XmlElement n = _doc.CreateElement("n");
                n.InnerText = wirelessAdapter.Model.SupportedStandards.N.ToString();
                supportedStandardsEl.AppendChild(n);
            }
            XmlElement wiMaxEl = _doc.CreateElement("wimax");
            wiMaxEl.InnerText = wirelessAdapter.IsWiMaxCapable == null ? "False" : wirelessAdapter.IsWiMaxCapable.ToString();
            supportedStandardsEl.AppendChild(wiMaxEl);
            adapterEl.AppendChild(supportedStandardsEl);

            XmlElement speed = _doc.CreateElement("maxSpeed");
            // <maxSpeed> is left empty when the adapter has no matched model.
            if (wirelessAdapter.Model != null) speed.InnerText = wirelessAdapter.Model.SupportedStandards.MaxSpeed.ToString();
            adapterEl.AppendChild(speed);

            _wirelessEl.AppendChild(adapterEl);
        }

        /// <summary>
        /// Visits all known Graphic object models.
        /// </summary>
        /// <param name="graphicCardList">The list of graphic cards.</param>
        public void Visit(IGraphicCardList graphicCardList)
        {
            _graphicsEl = _doc.CreateElement("graphics");

            // Card visits append into _graphicsEl, so it is created before the loop; the summary
            // attributes are set after the cards.
            foreach (IGraphicCard graphicCard in graphicCardList)
            {
                graphicCard.Accept(this);
            }

            _graphicsEl.SetAttribute("intelGraphicsCapability", Enum.GetName(typeof(IntelGraphicsAbility), graphicCardList.IntelGraphicsAbility));
            _graphicsEl.SetAttribute("inUse", FormatGraphicsInUse(graphicCardList.PrimaryCard));
            // The in-use description prefers the primary card's display name and falls back to its
            // raw name.
            _graphicsEl.SetAttribute("inUseDescription", graphicCardList.PrimaryCard.DisplayName ?? graphicCardList.PrimaryCard.Name);
            _graphicsEl.SetAttribute("wirelessDisplay", graphicCardList.HasWirelessDisplay.ToString());

            _hardwareEl.AppendChild(_graphicsEl); // 2.0
        }

        /// <summary>
        /// Visits all known IGraphicCard object models.
        /// </summary>
        /// <param name="graphicCard">The graphic card.</param>
        public void Visit(IGraphicCard graphicCard)
        {
            XmlElement card = _doc.CreateElement("adapter");
            card.SetAttribute("manufacturer", Enum.GetName(typeof(GraphicsManufacturer), graphicCard.Manufacturer));

            XmlElement el = _doc.CreateElement("name");
            el.InnerText = graphicCard.DisplayName ?? graphicCard.Name;
            card.AppendChild(el);

            el = _doc.CreateElement("adapterRam");
            // The custom format "####.##" rounds to two decimals and drops trailing zeros. For
            // example, 1792 becomes "1792", 128.5 becomes "128.5", and 12345.678 becomes
            // "12345.68", since extra integer digits are still shown.
            el.InnerText = string.Format("{0:####.##}", graphicCard.AdapterRamInMegabytes);
            card.AppendChild(el);

            _graphicsEl.AppendChild(card);
        }

        /// <summary>
        /// Classifies the primary card for the inUse attribute. For the single manufacturer checked
        /// here, the result is that manufacturer's name followed by "Integrated" when its graphics
        /// ability is None, or followed by the ability enum's name otherwise. Every other
        /// manufacturer gives "Integrated" or "Discrete" from IsIntegrated.
        /// </summary>
        public static string FormatGraphicsInUse(IGraphicCard card)
        {
            if (card.Manufacturer == GraphicsManufacturer.Intel)
            {
                if (card.IntelGraphicsAbility == IntelGraphicsAbility.None)
                {
                    return "IntelIntegrated";
                }
                return string.Format("Intel{0}", card.IntelGraphicsAbility);
            }

            return card.IsIntegrated ? "Integrated" : "Discrete";
        }

        #endregion IHardwareVisitor members
    }
}
