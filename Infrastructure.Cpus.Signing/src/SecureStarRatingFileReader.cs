/*
 * Reads star rating files through a signed-folder reader and adds logging to its listing and
 * reading. A missing base folder gives an empty list and a warning instead of calling the base
 * listing. Relative names are joined to the base folder before the base read, and read failures
 * are logged and then rethrown.
 */
using System.IO;
using Infrastructure.Cpus.Stars;
using Infrastructure.Logging;
using Infrastructure.Logging.Loggers;
using Infrastructure.Signing;

namespace Infrastructure.Cpus.Signing
{
    public class SecureStarRatingFileReader : SignedFolderReader, IStarRatingReader
    {
        #region Properties ...
        public ILogger Log
        {
            get { return _log; }
            set { _log = value; }
        }
        /// <summary>
        /// Starts as a NullLogger so the methods can log without a null check, unless a caller
        /// assigns null.
        /// </summary>
        private ILogger _log = new NullLogger();
        #endregion

        /// <summary>
        /// Passes the key values held in Keys to the base reader.
        /// </summary>
        public SecureStarRatingFileReader(string baseFolder) : base(baseFolder, Keys.server_public, Keys.client_private)
        {
        }

        public SecureStarRatingFileReader(string baseFolder, string serverPublicKey, string clientPrivateKey)
            : base(baseFolder, serverPublicKey, clientPrivateKey)
        {
        }

        public override string[] ListNames()
        {
            if (!Directory.Exists(BaseFolder))
            {
                Log.Warn(string.Format("Star ratings base folder does not exist: {0}", BaseFolder));
                return new string[0];
            }

            var names = base.ListNames();
            // The listing text is built only when debug logging is on, which skips the string work
            // otherwise.
            if (Log.IsDebugEnabled)
            {
                var builder = new System.Text.StringBuilder();
                builder.AppendLine("Listing star ratings filenames:");
                foreach (var name in names)
                {
                    builder.AppendLine(string.Format("    Star Rating File: {0}", name));
                }
                Log.Debug(builder.ToString());
            }

            return names;
        }

        public override Stream Read(string name)
        {
            Log.Debug("Read star rating file: {0}", name);
            // With BaseFolder "C:\r", the name "a.dat" becomes "C:\r\a.dat"; rooted names pass
            // through unchanged.
            if (!Path.IsPathRooted(name))
            {
                name = Path.Combine(BaseFolder, name);
            }

            try
            {
                var stream = base.Read(name);
                Log.Debug("Star rating file read successfully: {0}", name);
                return stream;
            }
            catch (System.Exception ex)
            {
                Log.ErrorFormat(ex, "Error while loading star rating file: {0}", name);
                // A bare throw keeps the original exception and stack trace for the caller.
                throw;
            }
        }
    }
}
