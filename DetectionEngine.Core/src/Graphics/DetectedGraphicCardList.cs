/*
 * Presents the machine's display adapters as an enumerable list and summarises them. The adapter
 * list is built once, on first access, by querying WMI and passing the result, together with the
 * operating system, to GraphicsIdentifier.GetGraphicsCards. IntelGraphicsAbility and PrimaryCard
 * both scan that cached list. The operating system is supplied at construction because the
 * identifier uses its version to choose the Intel adapter memory figures.
 */
using DetectionEngine.Core.Graphics.RawInfo;
using DetectionEngine.Core.OperatingSystem;
using System.Collections;
using System.Collections.Generic;

namespace DetectionEngine.Core.Graphics
{
    public class DetectedGraphicCardList : IGraphicCardList, IEnumerable<IGraphicCard>
    {
        private IOperatingSystem _operatingSystem;
        private IGraphicsWmiInformation _wmiInfo;
        private IList<IGraphicCard> _adapters;

        /// <summary>
        /// For each cached value, null means not yet computed.
        /// </summary>
        private IntelGraphicsAbility? _intelGraphicsAbility = null;
        private bool? _hasWirelessDisplay = null;

        public DetectedGraphicCardList(IOperatingSystem operatingSystem)
        {
            _operatingSystem = operatingSystem;
        }

        protected IGraphicsWmiInformation WmiInfo
        {
            get
            {
                if (_wmiInfo == null)
                {
                    _wmiInfo = new GraphicsWmiInformation();
                }
                return _wmiInfo;
            }
        }

        /// <summary>
        /// Any exception from the WMI query or from identification is not caught here. It reaches
        /// the caller of this getter, the enumerator and the summary properties.
        /// </summary>
        protected IList<IGraphicCard> Adapters
        {
            get
            {
                if (_adapters == null)
                {
                    _adapters = GraphicsIdentifier.GetGraphicsCards(WmiInfo, _operatingSystem);
                }
                return _adapters;
            }
        }

        public IntelGraphicsAbility IntelGraphicsAbility
        {
            get
            {
                // Takes the ability of the first adapter, in list order, whose ability is not
                // None. With no adapters, or only non-Intel ones, the result is None. It is cached
                // after the first scan.
                if (_intelGraphicsAbility == null) 
                {
                    _intelGraphicsAbility = IntelGraphicsAbility.None;
                    foreach (var card in Adapters)
                    {
                        if (card.IntelGraphicsAbility != IntelGraphicsAbility.None)
                        {
                            _intelGraphicsAbility = card.IntelGraphicsAbility;
                            break;
                        }
                    }
                }
                return (IntelGraphicsAbility) _intelGraphicsAbility;
            }
        }

        /// <summary>
        /// Not cached, but cheap because Adapters is cached. It prefers the first adapter with a
        /// known Intel ability, then the first adapter, and returns null for an empty list.
        /// Example: for adapters [NVidia card, GM45 card] it returns the GM45 card.
        /// </summary>
        public IGraphicCard PrimaryCard
        {
            get
            {
                foreach (var card in Adapters)
                {
                    if (card.IntelGraphicsAbility != IntelGraphicsAbility.None)
                    {
                        return card;
                    }
                }
                if (Adapters.Count > 0)
                {
                    return Adapters[0];
                }
                return null;
            }
        }

        public bool HasWirelessDisplay
        {
            get
            {
                if (_hasWirelessDisplay == null)
                {
                    // Checked once per instance, independently of the adapter list.
                    _hasWirelessDisplay = WirelessDisplayIdentifier.IsWirelessDisplayInstalled();
                }
                return (bool)_hasWirelessDisplay;
            }
        }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }

        /// <summary>
        /// Enumerating runs the lazy WMI query if it has not run yet.
        /// </summary>
        public IEnumerator<IGraphicCard> GetEnumerator()
        {
            return Adapters.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return this.GetEnumerator();
        }
    }
}
