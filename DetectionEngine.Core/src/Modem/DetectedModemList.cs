/*
 * Enumerates the 3G modems reported by ComPortProvider, querying it on the first enumeration and
 * reusing that list for every later one, so modems attached afterwards are not seen by the same
 * instance.
 */
using System.Collections;
using System.Collections.Generic;
using DetectionEngine.Core.Providers.ComPort;

namespace DetectionEngine.Core.Modem
{
    /// <summary>
    /// Lists '<see cref="DetectedModem"/>'s
    /// </summary>
    public class DetectedModemList : IModemList
    {
        private IList<IModem> _modems;

        #region IModemList Members

        public IEnumerator<IModem> GetEnumerator()
        {
            if (_modems == null)
            {
                _modems = ComPortProvider.Get3GModems();
            }
            return _modems.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
        #endregion

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
