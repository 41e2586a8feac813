/*
 * Packages data for one client. It encrypts the data with a fresh random password and signs the
 * ciphertext with the server private key. It then RSA-encrypts the password with the client public
 * key and stores all three, Base64-encoded, in a signedData XML file.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;

namespace Infrastructure.Signing
{
    public class SignedDataWriter
    {
        public string ServerPrivateKey { get; set; }

        public string ClientPublicKey { get; set; }

        public SignedDataWriter(string serverPrivateKey, string clientPublicKey)
        {
            ServerPrivateKey = serverPrivateKey;
            ClientPublicKey = clientPublicKey;
        }

        public void WriteData(string outputFilename, byte[] data)
        {
            var rsa = new AsymmetricEncryption();
            var aes = new SymmetricEncryption();
            var signatureProvider = new DigitalSignatureProvider();

            // The default Guid text is 36 characters with hyphens, in groups of 8-4-4-4-12 hex
            // digits. Keeping the first 32 characters drops only the last four hex digits.
            var aesPassword = Guid.NewGuid().ToString().Substring(0, 32);
            var encryptedData = aes.Encrypt(aesPassword, new MemoryStream(data));
            // The signature covers the encrypted bytes, which is exactly what SignedDataReader
            // verifies before it decrypts anything.
            var signature = signatureProvider.GetSignature(ServerPrivateKey, encryptedData);
            var key = rsa.Encrypt(ClientPublicKey, Encoding.Default.GetBytes(aesPassword));

            string signatureBase64 = Convert.ToBase64String(signature);
            string keyBase64 = Convert.ToBase64String(key);
            string contentBase64 = Convert.ToBase64String(encryptedData);

            var signedDataDoc = new XmlDocument();
            var signedData = signedDataDoc.AppendChild(signedDataDoc.CreateElement("signedData"));

            var signatureNode = signedData.AppendChild(signedDataDoc.CreateElement("signature"));
            signatureNode.InnerText = signatureBase64;

            var keyNode = signedData.AppendChild(signedDataDoc.CreateElement("key"));
            keyNode.InnerText = keyBase64;

            var contentNode = signedData.AppendChild(signedDataDoc.CreateElement("content"));
            contentNode.InnerText = contentBase64;

            // Save overwrites any existing file at that path.
            signedDataDoc.Save(outputFilename);
        }
    }
}
