using Infrastructure.Signing;
using log4net;
using System;
using System.IO;
using System.Text;

namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
    /// <summary>
    /// Reads signed graphics files in a pre-defined format.
    /// </summary>
    public class SecureGraphicsReader : SignedFolderReader, IGraphicsReader
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(SecureGraphicsReader));

        /// <summary>
        /// Creates a new instance of the <see cref="SecureGraphicsReader"/> type.
        /// </summary>
        /// <param name="baseFolder">The folder containing graphics files to check.</param>
        /// <param name="serverPublicKey">The server's public key.</param>
        /// <param name="clientPrivateKey">The client's private key.</param>
        public SecureGraphicsReader(string baseFolder, string serverPublicKey, string clientPrivateKey)
            : base(baseFolder, serverPublicKey, clientPrivateKey)
        {
            
        }

        /// <summary>
        /// Creates a new instance of the <see cref="SecureGraphicsReader"/> type using the built-in server public key 
        /// and the local client key.
        /// </summary>
        /// <param name="baseFolder">The folder containing graphics files to check.</param>
        public SecureGraphicsReader(string baseFolder)
            : base(baseFolder, Keys.server_public, Keys.client_private)
        {
        }

        #region Overrides of SignedFolderReader

        /// <summary>
        /// List the names of the files available for parsing from the provided base directory.
        /// </summary>
        /// <returns>An array of graphics filenames.</returns>
        public override string[] ListNames()
        {
            // A missing folder yields an empty list rather than reaching the base listing, so
            // callers can iterate the result without a null check.
            if (!Directory.Exists(BaseFolder))
            {
                Log.WarnFormat("Graphics base folder does not exist: {0}", BaseFolder);
                return new string[0];
            }

            string[] files = base.ListNames();

            // The listing text is built only when debug logging is on, so normal runs skip the
            // string building.
            if (Log.IsDebugEnabled)
            {
                StringBuilder builder = new StringBuilder();
                builder.AppendLine("Listing graphics filenames:");
                foreach (string name in files)
                {
                    builder.AppendLine(string.Format("    Graphics File: {0}", name));                    
                }
                Log.Debug(builder.ToString());
            }
            return files;
        }

        #endregion

        #region IGraphicsReader Members

        /// <summary>
        /// Read a graphics file by providing the name of the file you want to read.
        /// </summary>
        /// <param name="name">The filename you want to read, or a rooted path to the file.</param>
        /// <returns>A stream of the requested graphics file.</returns>
        public override Stream Read(string name)
        {
            Log.DebugFormat("Read graphics file: {0}", name);

            // Relative names are resolved against the base folder before the base read; rooted
            // paths are passed through unchanged.
            if (!Path.IsPathRooted(name))
            {
                name = Path.Combine(BaseFolder, name);
            }

            try
            {
                Stream stream = base.Read(name);
                Log.DebugFormat("Graphics file read successfully: {0}", name);
                return stream;
            }
            catch (Exception ex)
            {
                Log.Error(string.Format("Error while loading graphics file: {0}", name), ex);
                throw;
            }
        }

        #endregion
    }
}
