namespace DetectionEngine.Core.Modem
{
    /// <summary>
    /// Implementation of IModem.
    /// This class identify the different modem information such as modem Name and Type
    /// </summary>
    public class DetectedModem : IModem
    {
        /// <summary>
        /// Values are stored as given, with no checks, and cannot be changed afterwards.
        /// </summary>
        public DetectedModem(string name, string comPort, ModemType type)
        {
            Name = name;
            ComPort = comPort;
            Type = type;
        }

        #region IModem Members

        /// <summary>
        /// This function returns the name of the modem.
        /// </summary>
        public string Name { get; private set; }

        /// <summary>
        ///  This function identifies the modem as internal, external or embedded
        /// </summary>
        public ModemType Type { get; private set; }

        /// <summary>
        ///  This function identifies the comm port associated with the modem.
        /// </summary>
        public string ComPort { get; private set; }
        #endregion

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
