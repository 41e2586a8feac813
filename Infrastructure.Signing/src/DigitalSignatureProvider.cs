/*
 * Creates and checks RSA PKCS#1 signatures over a SHA-1 hash of the data. SignedDataWriter signs
 * with the server private key, and SignedDataReader verifies with the matching public key.
 */
using System.Security.Cryptography;

namespace Infrastructure.Signing
{
    public class DigitalSignatureProvider
    {
        public byte[] GetSignature(string privateKey, byte[] data)
        {
            var rsaProvider = new RSACryptoServiceProvider();
            rsaProvider.FromXmlString(privateKey);

            var shaProvider = new SHA1Managed();
            byte[] hashedCertificate = shaProvider.ComputeHash(data);

            var rsaFormatter = new RSAPKCS1SignatureFormatter(rsaProvider);
            // The name given here has to match the algorithm that produced the hash. Both methods
            // use SHA1.
            rsaFormatter.SetHashAlgorithm("SHA1");

            return rsaFormatter.CreateSignature(hashedCertificate);
        }

        public bool VerifySignature(string publicKey, byte[] data, byte[] signature)
        {
            var rsaProvider = new RSACryptoServiceProvider();
            rsaProvider.FromXmlString(publicKey);

            var shaProvider = new SHA1Managed();
            byte[] hashedCertificate = shaProvider.ComputeHash(data);

            var rsaDeformatter = new RSAPKCS1SignatureDeformatter(rsaProvider);
            rsaDeformatter.SetHashAlgorithm("SHA1");

            // Returns false rather than throwing when the data or the signature differs from what
            // was signed.
            return rsaDeformatter.VerifySignature(hashedCertificate, signature);
        }
    }
}
