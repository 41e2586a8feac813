/*
 * Fixed set of supported-standard flags plus a MaxSpeed value, built fresh by each model's
 * SupportedStandards getter.
 */
namespace Infrastructure.Wireless
{
    internal class DefaultWirelessStandards : IWirelessStandards
    {
        /// <summary>
        /// Arguments map in order to A, B, G, N, WiMax and MaxSpeed; the private setters keep them
        /// fixed after construction.
        /// </summary>
        public DefaultWirelessStandards(bool a, bool b, bool g, bool n, bool wiMax, int maxSpeed)
        {
            A = a;
            B = b;
            G = g;
            N = n;
            WiMax = wiMax;
            MaxSpeed = maxSpeed;
        }

        #region Implementation of IWirelessStandards        
            
        public bool A { get; private set; }
        
        public bool B { get; private set; }
        
        public bool G { get; private set; }
        
        public bool N { get; private set; }
        
        public bool WiMax { get; private set; }

        public int MaxSpeed { get; private set; }

        #endregion
    }
}
