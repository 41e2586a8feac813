/*
 * Finds COM ports that answer like a 3G modem and pairs them with the system's POTS modems
 * reported by WMI. Each port is opened at 9600 baud, 8 data bits, no parity and one stop bit, then
 * sent "AT" followed by "AT+CGSN". A port is kept only if both commands get a reply. The
 * DataReceived handler appends incoming text to a shared static buffer and sets a static flag once
 * the text matches the pattern for the command in the static current-command field, while
 * SendCommand polls that flag. Because this state is static, ports are probed one at a time, and
 * the list of found ports is computed once and reused by later calls.
 */
using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Text.RegularExpressions;
using System.Threading;
using DetectionEngine.Core.Modem;
using DetectionEngine.Core.Providers.Wmi;
using log4net;

namespace DetectionEngine.Core.Providers.ComPort
{
    /// <summary>
    /// The ComPortProvider inspects COM ports to detect 3G modems.
    /// </summary>
    internal class ComPortProvider
    {
        /// <summary>
        /// The default period to wait between iterations.
        /// </summary>
        private const int WaitTime = 500;

        /// <summary>
        /// Port names are read once when the type is initialised, so ports added afterwards are
        /// never probed.
        /// </summary>
        private static string[] _portNames = SerialPort.GetPortNames();

        /// <summary>
        /// Chooses which reply pattern the DataReceived handler tests, and is set by SendCommand
        /// before each write.
        /// </summary>
        private static string _currentCommand = null;

        /// <summary>
        /// Stores the list of found ports that have 3G modems attached.
        /// </summary>
        private static volatile List<String> _found3gModems = null;

        /// <summary>
        /// Tracks whether or not we have received a response to the command we have sent.
        /// </summary>
        private static volatile bool _responseReceived = false;

        /// <summary>
        /// Store data that has been received until we have a complete response that can be processed.
        /// </summary>
        private static volatile string _dataBuffer = string.Empty;

        private static readonly ILog Log = LogManager.GetLogger(typeof(ComPortProvider));
        
        /// <summary>
        /// Protected, so outside derived types an instance is only created inside Get3GModems.
        /// </summary>
        protected ComPortProvider()
        {
        }

        /// <summary>
        /// Returns one DetectedModem for each pair of a WMI Win32_POTSModem entry and a probed port
        /// where the entry's AttachedTo equals the port name, ignoring case. For example, an entry
        /// attached to "com3" pairs with the probed port "COM3" and supplies its Caption as the
        /// modem name. The list is empty if no port answers or WMI lists no modems.
        /// </summary>
        public static IList<IModem> Get3GModems()
        {
            ComPortProvider provider = new ComPortProvider();
            String[] portsWith3GModemsAttached = provider.GetPortsWith3GModemsAttached();
            WmiQueryResultList queryResultList = WmiQuery.Execute("select * from Win32_POTSModem");

            List<IModem> modems = new List<IModem>();
            foreach (WmiQueryResult queryResult in queryResultList)
            {
                foreach (String s in portsWith3GModemsAttached)
                {
                    if (String.Equals(s, (string) queryResult["AttachedTo"],
                        StringComparison.InvariantCultureIgnoreCase))
                    {
                        modems.Add(new DetectedModem((string) queryResult["Caption"], s, ModemType.ThreeG));
                    }
                }
            }

            return modems;
        }

        internal String[] GetPortsWith3GModemsAttached()
        {
            // After the first full probe the cached list is returned as a new array and no port is
            // reopened. The cache is never cleared.
            if (_found3gModems != null)
            {
                return _found3gModems.ToArray();
            }

            // A port joins this list only after both commands receive a reply.
            _found3gModems = new List<String>();
            foreach (String portName in _portNames)
            {
                SerialPort port;
                try
                {
                    // If construction fails, the port is skipped with a warning, because nothing
                    // has been opened yet.
                    port = new SerialPort(portName,
                        9600, Parity.None, 8, StopBits.One)
                    {NewLine = Environment.NewLine};
                }
                catch (Exception e)
                {
                    Log.Warn(string.Format("Error during serial port initialisation. Port Name: {0}", portName), e);
                    continue;
                }

                // With 500 ms timeouts a stalled WriteLine throws TimeoutException, which the
                // catch below logs before the loop moves to the next port.
                port.ReadTimeout = WaitTime;
                port.WriteTimeout = WaitTime;
                port.DataReceived += (sender, eventArgs) =>
                {
                    // Text can arrive in several pieces on an event thread, so it is appended
                    // until a full reply matches. The buffer is cleared only on a match, so
                    // unmatched text stays in it for the next command or port.
                    _dataBuffer += port.ReadExisting();

                    if ("AT".Equals(_currentCommand))
                    {
                        // Singleline lets "." cross line breaks, so an echoed "AT" followed by
                        // "OK" on a later line still matches.
                        Regex rxOk = new Regex("AT.+OK", RegexOptions.Singleline);
                        if (rxOk.IsMatch(_dataBuffer))
                        {
                            Log.Debug("    Successful response received for AT command.");
                            _dataBuffer = string.Empty;
                            _responseReceived = true;
                        }
                    }

                    else if ("AT+CGSN".Equals(_currentCommand))
                    {
                        // The bracketed class allows at most one of the characters A, T, +, C, G,
                        // S or N. The rest needs at least one character, then one or more digits,
                        // then at least one character, then OK, as in an echoed command, a numeric
                        // line and OK.
                        var rxInt = new Regex(@"[AT\+CGSN]{0,1}.+[0-9]+.+OK", RegexOptions.Singleline);
                        if (rxInt.IsMatch(_dataBuffer))
                        {
                            Log.Debug("    Successful response received for AT+CGSN command.");
                            _dataBuffer = string.Empty;
                            _responseReceived = true;
                        }
                    }

                    else
                    {
                        // Reached when data arrives while the current command is neither string,
                        // for example before the first SendCommand.
                        Log.Debug("    ERROR: Current command invalid: " + _currentCommand);
                    }
                };

                port.ErrorReceived += (sender, eventArgs) => { Console.WriteLine("    Error from callback: " + port.ReadExisting()); };

                try
                {
                    port.Open();
                    // AT+CGSN is sent only after AT has been answered.
                    if (SendCommand("AT", port) && SendCommand("AT+CGSN", port))
                    {
                        _found3gModems.Add(port.PortName);
                    }
                }
                catch (TimeoutException wtfe)
                {
                    Log.Debug("    ERROR: Timeout occured reading/writing to port: " + portName, wtfe);
                }
                catch (global::System.IO.IOException ioe)
                {
                    Log.Debug("    ERROR: Port probably doesn't exists: " + portName, ioe);
                }
                catch (UnauthorizedAccessException uae)
                {
                    Log.Debug(
                        "    Unauthorised access error when attempting to open port. Port is probably in use by another program: " +
                        portName, uae);
                }
                catch (Exception e)
                {
                    Log.Warn(string.Format("    Unexpected error when trying to open COM port: {0}", portName), e);
                }
                finally
                {
                    // Port open will throw if fails and that wont matter if tried again to close it, so we'll close a port everytime,
                    // ensuring all ports are closed.
                    try
                    {
                        // Close runs whether or not Open succeeded. Its own failures are only
                        // logged, so probing continues with the next port.
                        port.Close();
                    }
                    catch (Exception e)
                    {
                        Log.Warn("Error while closing COM port.", e);
                    }
                }
            }

            return _found3gModems.ToArray();
        }

        /// <summary>
        /// Writes the command, then polls the flag set by the DataReceived handler, sleeping 500 ms
        /// up to 5 times. A port therefore has about 2.5 seconds to reply before false is returned.
        /// </summary>
        private bool SendCommand(String command, SerialPort port)
        {
            Log.DebugFormat("Sending {0} command to {1}", command, port.PortName);
            // The flag is reset and the command recorded before writing, so even a fast reply is
            // judged against this command's pattern.
            _responseReceived = false;
            _currentCommand = command;
            port.WriteLine(command);
            int retries = 0;

            // A reply that arrives during the fifth sleep ends the loop, and the check below still
            // sees the flag set.
            while (!_responseReceived && retries != 5)
            {
                retries++;
                Thread.Sleep(WaitTime);
            }

            if (!_responseReceived)
            {
                Log.DebugFormat("    Response from {0} command not received.", command);
                return false;
            }

            return true;
        }
    }
}
