// Replaces the maker's connection library KComm (not in the repository): the log file and the
// list of serial ports.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;

namespace KComm
{
    public static class Utils
    {
        public static bool _LOG_FILE_ACTIVE = false;
        public static readonly string LogFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KComm.log");

        public static void writeToLogFile(string text)
        {
            if (!_LOG_FILE_ACTIVE) return;
            lock (LogFile)
            {
                try { File.AppendAllText(LogFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff ") + text + Environment.NewLine); }
                catch (IOException) { }
            }
        }

        public static void cleanLogFile()
        {
            lock (LogFile)
            {
                try { File.WriteAllText(LogFile, ""); }
                catch (IOException) { }
            }
        }
    }
}

namespace KComm.Devices
{
    public static class SerialDevice
    {
        /// <summary>The units' own USB links: the USB serial ports present.</summary>
        public static List<string> GetTelvilorSerialDevices()
        {
            return GetGeneralSerialDevices().FindAll(p => p.IndexOf("USB", StringComparison.OrdinalIgnoreCase) >= 0
                                                        || p.IndexOf("ACM", StringComparison.OrdinalIgnoreCase) >= 0);
        }

        /// <summary>Every serial port present.</summary>
        public static List<string> GetGeneralSerialDevices()
        {
            var ports = new List<string>(SerialPort.GetPortNames());
            ports.Sort();
            return ports;
        }
    }
}
