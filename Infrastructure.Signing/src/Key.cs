/*
 * Holds an RSA key pair as two XML strings and writes either one to a text file, replacing any
 * existing file of that name.
 */
using System.IO;

namespace Infrastructure.Signing
{
    public class Key
    {
        public Key(string privateKey, string publicKey)
        {
            PrivateKey = privateKey;
            PublicKey = publicKey;
        }

        public string PrivateKey { get; private set; }

        public string PublicKey { get; private set; }

        public void SavePrivateKey(string filename)
        {
            File.WriteAllText(filename, PrivateKey);
        }

        public void SavePublicKey(string filename)
        {
            File.WriteAllText(filename, PublicKey);
        }
    }
}
