/*
 * Reverses SignedDataWriter. It loads the XML file, checks the server's signature over the
 * encrypted content, then uses the client private key to recover the AES password and decrypt the
 * content. The signature check runs before any decryption, so a file whose content or signature
 * was altered fails with InvalidSignatureException.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;

namespace Infrastructure.Signing
{
    public class SignedDataReader
    {
        public string ServerPublicKey { get; set; }

        public string ClientPrivateKey{ get; set; }

        public SignedDataReader(string serverPublicKey, string clientPrivateKey)
        {
            ServerPublicKey = serverPublicKey;
            ClientPrivateKey = clientPrivateKey;
        }

        public byte[] ReadData(string inputFilename)
        {
            var signedDataDoc = new XmlDocument();
            // Stops the loader from resolving external resources named in the file.
            signedDataDoc.XmlResolver = null;
            signedDataDoc.Load(inputFilename);
            var signedDataNode = signedDataDoc.SelectSingleNode("/signedData");
            // Paths that start with // search the whole document, not just below signedDataNode.
            // If an element is missing, the result is null and InnerText then throws.
            var signatureNode = signedDataNode.SelectSingleNode("//signature");
            var keyNode = signedDataNode.SelectSingleNode("//key");
            var contentNode = signedDataNode.SelectSingleNode("//content");

            var signature = Convert.FromBase64String(signatureNode.InnerText);
            var key = Convert.FromBase64String(keyNode.InnerText);
            var content = Convert.FromBase64String(contentNode.InnerText);

            var rsa = new AsymmetricEncryption();
            var aes = new SymmetricEncryption();
            var signatureProvider = new DigitalSignatureProvider();

            if (!signatureProvider.VerifySignature(ServerPublicKey, content, signature))
            {
                throw new InvalidSignatureException("Signature does not match content.");
            }

            // Decodes the password with the same Encoding.Default that the writer used to turn it
            // into bytes.
            var aesPassword = Encoding.Default.GetString(rsa.Decrypt(ClientPrivateKey, key));
            var decryptedData = aes.Decrypt(aesPassword, new MemoryStream(content));

            return decryptedData;
        }
    }
}
