/*
 * Reads a stream of comma-separated lines into a GraphicsList, one GraphicsCard per valid line,
 * for the lookup table that GraphicsIdentifier builds. Each line holds Integrated or Discrete, a
 * GraphicsManufacturer member name, a description and a device id fragment.
 */
using System.IO;
using log4net;
using System;

namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
    public class CsvGraphicsParser : IGraphicsParser
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(CsvGraphicsParser));

        public GraphicsList Parse(Stream stream)
        {
            var graphicsList = new GraphicsList();

            try
            {
                var reader = new StreamReader(stream);
                // Counts every line read, blank ones included, so the logged numbers are 1-based
                // positions in the file.
                int lineNumber = 0;
                while(!reader.EndOfStream)
                {
                    var line = reader.ReadLine();
                    lineNumber++;

                    if (line != null && line != string.Empty)
                    {
                        // A plain split with no quoting, so a comma inside the description shifts
                        // the columns. For example, "Discrete,ATI,Card, Pro,DEV" yields
                        // description "Card" and device id " Pro". Fields after the fourth are
                        // ignored.
                        var parts = line.Split(new[] { "," }, StringSplitOptions.None);
                         // Lines with fewer than four fields are skipped without any log entry.
                         if (parts.Length >= 4 )
                        {
                            try
                            {
                                var integrated = false;
                                // The type field is compared case-sensitively. Anything other than
                                // exactly Integrated or Discrete skips the line with a warning.
                                if ("Integrated".Equals(parts[0]))
                                {
                                    integrated = true;
                                }
                                else if(!"Discrete".Equals(parts[0]))
                                {
                                    Log.WarnFormat("Invalid graphics card definition, skipped. Line #{0}", lineNumber );
                                    continue;
                                }
                                // Enum.Parse here is case-sensitive and throws on an unknown name,
                                // which the catch below logs and rethrows.
                                var manufacturer = (GraphicsManufacturer) Enum.Parse(typeof(GraphicsManufacturer), parts[1]);

                                var description = parts[2];
                                var deviceId = parts[3];

                                graphicsList.Add(new GraphicsCard(description, deviceId, manufacturer, integrated));
                            }
                            catch (Exception ex)
                            {
                                Log.Warn(string.Format("Error while loading graphics card definition, skipped. Line #{0}", lineNumber), ex );
                                // Rethrowing aborts the whole parse and no list is returned, so
                                // one bad manufacturer name loses every card in the stream.
                                throw;
                            }
                        }
                    }
                }
            }
            finally
            {
                // The stream is closed whether parsing succeeds or fails. Callers hand over
                // ownership and must not use the stream afterwards.
                stream.Close();
            }

            return graphicsList;
        }
    }
}
