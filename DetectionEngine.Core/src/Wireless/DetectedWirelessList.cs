/*
 * Lists wireless adapters, detecting them lazily. The first enumeration calls
 * WirelessIdentifier.GetWirelessAdapters and caches the result, so later enumerations reuse it.
 */
using System.Collections;
using System.Collections.Generic;

namespace DetectionEngine.Core.Wireless
{
    public class DetectedWirelessList : IWirelessList
    {
        private List<IWirelessAdapter> _adapters;

        public IEnumerator<IWirelessAdapter> GetEnumerator()
        {
            // Detection runs once per instance, so adapters added or removed after the first
            // enumeration are not seen.
            if (_adapters == null)
            {
                _adapters = WirelessIdentifier.GetWirelessAdapters();
            }
            return _adapters.GetEnumerator();
        }

        #region IEnumerable Members

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        #endregion

        /// <summary>
        /// Visits only the list itself; visiting each adapter is left to the visitor.
        /// </summary>
        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
