/*
 * Exposes the machine's total disk capacity in binary and in decimal gigabytes by forwarding to a
 * raw-information source, which is created on first read unless one was passed in.
 */
using DetectionEngine.Core.HardDisk.RawInfo;

namespace DetectionEngine.Core.HardDisk
{
    public class DetectedHardDisks : IHardDisk
    {
        private IHardDiskWin32Information _win32Info;

        public DetectedHardDisks() : this(null) { }

        internal DetectedHardDisks(IHardDiskWin32Information win32Info)
        {
            _win32Info = win32Info;
        }

        /// <summary>
        /// Building the default source runs the WMI disk query, so it happens only when a capacity
        /// is first read and is kept after the first successful build.
        /// </summary>
        private IHardDiskWin32Information Win32Info
        {
            get
            {
                if (_win32Info == null)
                {
                    _win32Info = new HardDiskWin32Information();
                }
                return _win32Info;
            }
        }

        public double TotalCapacityInGigaBytes { get { return Win32Info.TotalCapacityInGigaBytes; } }

        public double TotalManufacturerCapacityInGigaBytes { get { return Win32Info.TotalManufacturerCapacityInGigaBytes; } }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
