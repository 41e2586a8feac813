/*
 * RSA-encrypts and decrypts small byte arrays with keys passed as XML strings, loading a fresh
 * provider from the key string on every call.
 */
using System.Security.Cryptography;

namespace Infrastructure.Signing
{
    public class AsymmetricEncryption
    {
        public byte[] Encrypt(string publicKey, byte[] data)
        {
            var provider = new RSACryptoServiceProvider();
            provider.FromXmlString(publicKey);
            // false selects PKCS#1 v1.5 padding, and Decrypt has to use the same setting.
            return provider.Encrypt(data, false);
        }

        public byte[] Decrypt(string privateKey, byte[] data)
        {
            var provider = new RSACryptoServiceProvider();
            provider.FromXmlString(privateKey);
            return provider.Decrypt(data, false);
        }
    }
}
