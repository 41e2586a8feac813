/*
 * Configures file logging, finds where the hardware report goes (the roaming application-data
 * default or the first command-line argument) and makes sure its folder exists. It then runs
 * hardware detection and walks the result with an XmlHardwareVisitor, saving the XML as indented
 * UTF-8. When debug logging is on, it also walks the same hardware with a text visitor and logs
 * that dump and the time taken. Any exception is logged and then rethrown, so a failure still ends
 * the process with an error.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Xml;
using DetectionEngine.Core;
using log4net;
using log4net.Config;

namespace lordeNix
{
    class Program
    {
        static readonly ILog Log = LogManager.GetLogger(typeof(Program));

        static void Main(string[] args)
        {
            // Logging is configured before the try block so that the catch handler below already
            // has a working file appender. The %APPDATA% in this path is expanded inside
            // GetLoggingConfig, not here.
            XmlConfigurator.Configure(GetLoggingConfig(@"%APPDATA%\Intel\DetectionEngine\lordeNix-Log.xml"));

            try
            {
                // Get the hardware XML filename
                string filename = Environment.ExpandEnvironmentVariables(@"%APPDATA%\Intel\DetectionEngine\Hardware.xml");

                // Parse command line args
                if (args.Length > 0)
                {
                    // Only the first argument is read and any others are ignored. Unlike the
                    // default, this path gets no environment-variable expansion, so it is used
                    // exactly as typed.
                    filename = args[0];
                }

                // GetDirectoryName gives an empty string for a bare file name such as "out.xml".
                // In that case nothing is created and the file lands in the working directory.
                string dir = Path.GetDirectoryName(filename);
                if (!string.IsNullOrEmpty(dir) && !Directory.Exists(dir))
                {
                    // CreateDirectory also creates any missing parent folders in one call.
                    Directory.CreateDirectory(dir);
                }
                
                // The timer covers detection and the XML visit only; saving the file and the debug
                // text dump are outside the measured span.
                Stopwatch timer = new Stopwatch();
                timer.Start();

                // Detect hardware
                IHardware hardware = Hardware.Detect();

                // Generate Xml output
                XmlHardwareVisitor visitor = new XmlHardwareVisitor();
                hardware.Accept(visitor);

                timer.Stop();

                // Save the output as xml
                using (FileStream fs = new FileStream(filename, FileMode.Create))
                {
                    // FileMode.Create above truncates an existing report, so each run replaces the
                    // previous output instead of appending.
                    XmlWriter writer = XmlWriter.Create(fs, new XmlWriterSettings() { Encoding = System.Text.Encoding.UTF8, Indent = true });
                    visitor.ResultXml.Save(writer);
                    fs.Close();
                }

                // Under the configuration built in GetLoggingConfig the root priority is ALL, so
                // this branch runs and the hardware is walked a second time by the text visitor.
                if (Log.IsDebugEnabled)
                {
                    TextHardwareVisitor visitor2 = new TextHardwareVisitor();
                    hardware.Accept(visitor2);
                    Log.DebugFormat("Hardware information: {0}", visitor2.ResultText);
                    Log.DebugFormat("XML generation time: {0}", timer.Elapsed.TotalSeconds);
                }
            }
            catch (Exception ex)
            {
                Log.Error("Unexpected error.", ex);
                // A bare throw keeps the original stack trace after the error has been written to
                // the log file.
                throw;
            }
        }

        /// <summary>
        /// Creates the XML for configuring log4net from code.
        /// </summary>
        /// <param name="path">The path of the log file.</param>
        /// <returns>The log4net configuration element.</returns>
        private static XmlElement GetLoggingConfig(string path)
        {
            // Builds in memory the same element tree a log4net config file would hold. It sets up
            // a size-based rolling file appender that keeps up to 20 backups of 5MB each and
            // always writes the current log under the given name. That appender uses an XML layout
            // with caller location info and is wired to the root logger at level ALL.
            XmlDocument doc = new XmlDocument();

            XmlElement root = doc.CreateElement("log4net");
            doc.AppendChild(root);

            XmlElement appender = doc.CreateElement("appender");
            root.AppendChild(appender);
            appender.SetAttribute("name", "FileAppender");
            appender.SetAttribute("type", "log4net.Appender.RollingFileAppender");

            XmlElement file = doc.CreateElement("file");
            file.SetAttribute("value", Environment.ExpandEnvironmentVariables(path));
            appender.AppendChild(file);

            XmlElement appendToFile = doc.CreateElement("appendToFile");
            appendToFile.SetAttribute("value", "true");
            appender.AppendChild(appendToFile);

            XmlElement rollingStyle = doc.CreateElement("rollingStyle");
            rollingStyle.SetAttribute("value", "Size");
            appender.AppendChild(rollingStyle);

            XmlElement maxSizeRollBackups = doc.CreateElement("maxSizeRollBackups");
            maxSizeRollBackups.SetAttribute("value", "20");
            appender.AppendChild(maxSizeRollBackups);

            XmlElement maximumFileSize = doc.CreateElement("maximumFileSize");
            maximumFileSize.SetAttribute("value", "5MB");
            appender.AppendChild(maximumFileSize);

            XmlElement staticLogFilename = doc.CreateElement("staticLogFilename");
            staticLogFilename.SetAttribute("value", "true");
            appender.AppendChild(staticLogFilename);

            XmlElement layout = doc.CreateElement("layout");
            layout.SetAttribute("type", "log4net.Layout.XmlLayout");

            XmlElement locationInfo = doc.CreateElement("locationInfo");
            locationInfo.SetAttribute("value", "true");
            layout.AppendChild(locationInfo);

            appender.AppendChild(layout);

            XmlElement rootLogger = doc.CreateElement("root");
            root.AppendChild(rootLogger);

            XmlElement priority = doc.CreateElement("priority");
            priority.SetAttribute("value", "ALL");
            rootLogger.AppendChild(priority);

            XmlElement appenderRef = doc.CreateElement("appender-ref");
            appenderRef.SetAttribute("ref", "FileAppender");
            rootLogger.AppendChild(appenderRef);

            // DocumentElement is the <log4net> element created first, which is the form
            // XmlConfigurator.Configure takes.
            return doc.DocumentElement;
        }
    }
}
