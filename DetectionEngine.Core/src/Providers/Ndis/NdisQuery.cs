/*
 * Opens the adapter's device by its identifier, sends one object identifier to the driver and
 * converts the 32-bit reply into the caller's enum type, closing the handle whether or not the
 * query works.
 */
using System;
using System.Runtime.InteropServices;

namespace DetectionEngine.Core.Providers.Ndis
{
    /// <summary>
    /// Asks a network driver for an NDIS object through its device (\\.\{adapter GUID}) with
    /// IOCTL_NDIS_QUERY_GLOBAL_STATS, and returns the driver's 32-bit answer.
    /// </summary>
    internal class NdisQuery : INdisQuery
    {
        private const uint IOCTL_NDIS_QUERY_GLOBAL_STATS = 0x00170002;
        private const uint GENERIC_READ = 0x80000000;
        private const uint FILE_SHARE_READ = 0x1;
        private const uint FILE_SHARE_WRITE = 0x2;
        private const uint OPEN_EXISTING = 3;
        private static readonly IntPtr INVALID_HANDLE_VALUE = new IntPtr(-1);

        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Auto)]
        private static extern IntPtr CreateFile(string fileName, uint desiredAccess, uint shareMode, IntPtr securityAttributes,
                                                uint creationDisposition, uint flagsAndAttributes, IntPtr templateFile);

        [DllImport("kernel32.dll", SetLastError = true)]
        private static extern bool DeviceIoControl(IntPtr device, uint ioControlCode, ref uint inBuffer, int inBufferSize,
                                                   out uint outBuffer, int outBufferSize, out int bytesReturned, IntPtr overlapped);

        [DllImport("kernel32.dll", SetLastError = true)]
        private static extern bool CloseHandle(IntPtr handle);

        public TOutput RunQuery<TOutput>(string lanId, OID_Query queryType)
        {
            var device = CreateFile(@"\\.\" + lanId, GENERIC_READ, FILE_SHARE_READ | FILE_SHARE_WRITE, IntPtr.Zero,
                                    OPEN_EXISTING, 0, IntPtr.Zero);
            // A failed open throws with the Windows error code, before any handle exists that
            // would need closing.
            if (device == INVALID_HANDLE_VALUE)
            {
                throw new NDisWin32Exception("Cannot open the adapter " + lanId + ".", Marshal.GetLastWin32Error());
            }

            try
            {
                // The driver reads the identifier from a 4-byte input buffer and writes a 4-byte
                // answer, so both buffer sizes are sizeof(uint).
                var oid = (uint)queryType;
                uint answer;
                int bytesReturned;
                if (!DeviceIoControl(device, IOCTL_NDIS_QUERY_GLOBAL_STATS, ref oid, sizeof(uint), out answer, sizeof(uint),
                                     out bytesReturned, IntPtr.Zero))
                {
                    throw new NDisWin32Exception("The adapter " + lanId + " refused " + queryType + ".", Marshal.GetLastWin32Error());
                }
                // A successful call that returns fewer than four bytes leaves the answer
                // incomplete, so it is reported as no answer.
                if (bytesReturned != sizeof(uint))
                {
                    throw new NDisException("The adapter " + lanId + " gave no answer to " + queryType + ".");
                }
                // TOutput must be an enum type, or Enum.ToObject throws; an answer with no
                // matching member still converts, keeping its numeric value.
                return (TOutput)Enum.ToObject(typeof(TOutput), answer);
            }
            finally
            {
                // Runs after both a returned answer and any throw, so every opened handle is
                // closed exactly once.
                CloseHandle(device);
            }
        }
    }
}
