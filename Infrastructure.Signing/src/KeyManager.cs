/*
 * Generates a new RSA key pair: ToXmlString(true) includes the private parameters and
 * ToXmlString(false) holds only the public ones.
 */
using System.Security.Cryptography;

namespace Infrastructure.Signing
{
    public static class KeyManager
    {
        public static Key GenerateKey()
        {
            var csp = new RSACryptoServiceProvider();
            var key = new Key(csp.ToXmlString(true), csp.ToXmlString(false));
            csp.Clear();
            return key;
        }
    }
}
