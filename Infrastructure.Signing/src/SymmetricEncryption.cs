/*
 * Encrypts and decrypts streams with Rijndael. Both the key and the IV are derived from a password
 * through Rfc2898DeriveBytes, so the same password and fixed salt rebuild identical values in
 * either direction.
 */
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Infrastructure.Signing
{
    public class SymmetricEncryption
    {
        private const string DefaultIv = "1234567890123456";

        public byte[] Encrypt(string key, Stream data)
        {
            var deriveBytes = new Rfc2898DeriveBytes(key, new byte[] { 1, 2, 3, 4, 5, 6, 7, 8 });
            byte[] keyBytes = deriveBytes.GetBytes(32);
            // Successive GetBytes calls continue the derived stream, so the IV is the 16 bytes
            // that follow the 32-byte key. Decrypt must take them in this same order.
            byte[] IVBytes = deriveBytes.GetBytes(16);
            var rijndaelManaged = new RijndaelManaged
            {
                Padding = PaddingMode.ANSIX923,
                IV = IVBytes,
                Key = keyBytes
            };

            var sourceBuffer = new byte[4096];
            var targetStream = new MemoryStream();
            var cryptoStream = new CryptoStream(targetStream, rijndaelManaged.CreateEncryptor(keyBytes, IVBytes), CryptoStreamMode.Write);

            // Reads from the stream's current position to its end, so the input must support
            // Position and Length, as the MemoryStream from SignedDataWriter does.
            while (data.Position < data.Length)
            {
                int count = data.Read(sourceBuffer, 0, 4096);
                cryptoStream.Write(sourceBuffer, 0, count);
            }
            // FlushFinalBlock adds ANSI X.923 padding. A 10-byte input becomes 16 bytes (five
            // zeros, then 6), and a 16-byte input gains a whole extra block.
            cryptoStream.FlushFinalBlock();
            cryptoStream.Close();
            targetStream.Close();

            return targetStream.ToArray();
        }

        public byte[] Decrypt(string key, Stream data)
        {
            var deriveBytes = new Rfc2898DeriveBytes(key, new byte[] { 1, 2, 3, 4, 5, 6, 7, 8 });
            byte[] keyBytes = deriveBytes.GetBytes(32);
            byte[] IVBytes = deriveBytes.GetBytes(16);
            var rijndaelManaged = new RijndaelManaged
                {
                    Padding = PaddingMode.ANSIX923, 
                    IV = IVBytes,
                    Key = keyBytes
                };

            var sourceBuffer = new byte[4096];
            var targetStream = new MemoryStream();
            // Closing this stream further down also closes the input data stream it wraps.
            var cryptoStream = new CryptoStream(data, rijndaelManaged.CreateDecryptor(keyBytes, IVBytes), CryptoStreamMode.Read);
            int count = -1;
            while (count != 0)
            {
                count = cryptoStream.Read(sourceBuffer, 0, 4096);
                if (count != 0)
                {
                    targetStream.Write(sourceBuffer, 0, count);
                }
            }

            cryptoStream.Close();
            targetStream.Close();

            return targetStream.ToArray();
        }
    }
}
