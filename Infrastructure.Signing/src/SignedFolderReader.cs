/*
 * Reads signed data files from one folder. ListNames finds the *.dat files, and Read decrypts one
 * of them into a memory stream through a SignedDataReader built from the given keys.
 */
using System;
using System.IO;

namespace Infrastructure.Signing
{
    public class SignedFolderReader
    {
        private readonly SignedDataReader _dataReader;

        public string BaseFolder { get; set; }

        protected string _searchPattern = "*.dat";

        public SignedFolderReader(string baseFolder, string serverPublicKey, string clientPrivateKey)
        {
            // A relative folder is resolved against the application's base directory, not the
            // current directory.
            BaseFolder = Path.IsPathRooted(baseFolder) ? baseFolder : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, baseFolder);
            _dataReader = new SignedDataReader(serverPublicKey, clientPrivateKey);
        }

        public virtual string[] ListNames()
        {
            if (!Directory.Exists(BaseFolder))
            {
                return new string[0];
            }

            return Directory.GetFiles(BaseFolder, _searchPattern);
        }

        public virtual Stream Read(string name)
        {
            if (!Path.IsPathRooted(name))
            {
                // Rooted names, such as the full paths ListNames returns, are used unchanged.
                name = Path.Combine(BaseFolder, name);
            }

            return new MemoryStream(_dataReader.ReadData(name));
        }
    }
}
