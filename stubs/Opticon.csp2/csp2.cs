// Stand-in for Opticon.csp2, the scanner maker's .NET wrapper over its Windows DLL (Csp2.dll), which no
// registry serves. It holds only the members the CS1504 and OPN2002 drivers call. The scanner behind
// the port is a plain text file per port, <folder>\COM<port>.txt, where <folder> is the environment
// variable OPTICON_CSP2_DIR (else the folder "csp2" beside this assembly). A port without its file has
// no scanner attached. Lines of the file (key=value, "#" starts a comment):
//   barcode=yyyy-MM-dd HH:mm:ss;<code type>;<barcode>   one per stored scan, oldest first
//   clockoffset=<seconds>    the scanner's clock minus the PC's clock (0 when missing)
//   param<n>=<hex bytes>     a parameter as SetParam wrote it (missing = 0)
//   deviceid=<text>          swversion=<text>
// Return codes are the wrapper's: 0 ok, -1 communication error, -2 bad parameter, -8 unreadable record.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;

namespace Opticon
{
    public class csp2
    {
        public struct BarCodeDataPacket
        {
            public string strBarData;
            public string strId;
            public DateTime dtTimestamp;
        }

        public delegate void csp2CallBackFunction();

        const int STATUS_OK = 0, COMMUNICATIONS_ERROR = -1, BAD_PARAM = -2, RECEIVED_CHARACTER_ERROR = -8;
        const string TIME_FORMAT = "yyyy-MM-dd HH:mm:ss";
        static readonly object sync = new object();
        static readonly HashSet<int> openPorts = new HashSet<int>();
        static readonly Dictionary<int, csp2CallBackFunction> pollers = new Dictionary<int, csp2CallBackFunction>();
        static int port = -1;
        static List<string> readBarcodes = new List<string>();
        static Timer pollTimer;
        static bool pollingEnabled = true;

        static string FileOf(int p)
        {
            string dir = Environment.GetEnvironmentVariable("OPTICON_CSP2_DIR");
            if (string.IsNullOrEmpty(dir))
                dir = Path.Combine(Path.GetDirectoryName(typeof(csp2).Assembly.Location), "csp2");
            return Path.Combine(dir, "COM" + p + ".txt");
        }

        static bool IsOpen { get { return openPorts.Contains(port) && File.Exists(FileOf(port)); } }
        static List<string> Lines(int p) { return File.ReadAllLines(FileOf(p)).ToList(); }
        static void Save(List<string> lines) { File.WriteAllLines(FileOf(port), lines); }
        static bool IsKey(string line, string key) { return line.StartsWith(key + "=", StringComparison.OrdinalIgnoreCase); }
        static string Value(List<string> lines, string key)
        {
            string line = lines.FirstOrDefault(l => IsKey(l, key));
            return line == null ? null : line.Substring(key.Length + 1).Trim();
        }
        static void Put(string key, string value)
        {
            List<string> lines = Lines(port);
            lines.RemoveAll(l => IsKey(l, key));
            if (value != null) lines.Add(key + "=" + value);
            Save(lines);
        }
        static List<string> Barcodes(int p) { return Lines(p).Where(l => IsKey(l, "barcode")).ToList(); }

        public static int Init(int nComPort)
        {
            lock (sync)
            {
                if (nComPort <= 0) return BAD_PARAM;
                if (!File.Exists(FileOf(nComPort))) return COMMUNICATIONS_ERROR;
                openPorts.Add(nComPort);
                port = nComPort;
                return STATUS_OK;
            }
        }

        public static int Restore()
        {
            lock (sync)
            {
                pollers.Remove(port);
                openPorts.Remove(port);
                return STATUS_OK;
            }
        }

        public static int WakeUp() { lock (sync) return IsOpen ? STATUS_OK : COMMUNICATIONS_ERROR; }

        /// <summary>
        /// nOnOff is ignored here and no debug output is produced, whereas Opticon's wrapper hands
        /// it on to Csp2.dll to switch the DLL's debug mode.
        /// </summary>
        public static int SetDebugMode(int nOnOff) { return STATUS_OK; }

        /// <summary>Fetches the stored barcodes into the wrapper's buffer; returns their number.</summary>
        public static int ReadData()
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                readBarcodes = Barcodes(port);
                return readBarcodes.Count;
            }
        }

        public static int DataAvailable()
        {
            lock (sync) return !IsOpen ? COMMUNICATIONS_ERROR : (Barcodes(port).Count > 0 ? 1 : 0);
        }

        /// <summary>Hands out barcode number nBarcodeNumber of the last ReadData. A record whose time
        /// cannot be read throws after the barcode and code type are filled in.</summary>
        public static int GetPacket(ref BarCodeDataPacket aPacket, int nBarcodeNumber)
        {
            string line;
            lock (sync)
            {
                if (nBarcodeNumber < 0 || nBarcodeNumber >= readBarcodes.Count) return BAD_PARAM;
                line = readBarcodes[nBarcodeNumber];
            }
            string[] parts = line.Substring("barcode=".Length).Split(new[] { ';' }, 3);
            if (parts.Length < 3) return RECEIVED_CHARACTER_ERROR;
            aPacket.strId = parts[1].Trim();
            aPacket.strBarData = parts[2];
            aPacket.dtTimestamp = DateTime.ParseExact(parts[0].Trim(), TIME_FORMAT, CultureInfo.InvariantCulture);
            return parts[2].Length;
        }

        public static int ReadRawData(byte[] aBuffer, int nMaxLength)
        {
            lock (sync)
            {
                byte[] raw = Encoding.UTF8.GetBytes(string.Join("\r\n", readBarcodes));
                Array.Copy(raw, aBuffer, Math.Min(raw.Length, Math.Min(nMaxLength, aBuffer.Length)));
                return raw.Length;
            }
        }

        public static int ClearData()
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                List<string> lines = Lines(port);
                lines.RemoveAll(l => IsKey(l, "barcode"));
                Save(lines);
                readBarcodes = new List<string>();
                return STATUS_OK;
            }
        }

        public static int GetTime(ref DateTime aTime)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                string offset = Value(Lines(port), "clockoffset");
                aTime = DateTime.Now.AddTicks(offset == null ? 0 : (long)(decimal.Parse(offset, CultureInfo.InvariantCulture) * TimeSpan.TicksPerSecond));
                return STATUS_OK;
            }
        }

        public static int SetTime(DateTime aTime)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                Put("clockoffset", ((decimal)(aTime - DateTime.Now).Ticks / TimeSpan.TicksPerSecond).ToString(CultureInfo.InvariantCulture));
                return STATUS_OK;
            }
        }

        public static int GetParam(int nParam, byte[] szString, int nMaxLength)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                string hex = Value(Lines(port), "param" + nParam) ?? "";
                int n = Math.Min(hex.Length / 2, Math.Min(nMaxLength, szString.Length));
                for (int i = 0; i < n; i++)
                    szString[i] = byte.Parse(hex.Substring(2 * i, 2), NumberStyles.HexNumber);
                return STATUS_OK;
            }
        }

        public static int SetParam(int nParam, byte[] szString, int nMaxLength)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                Put("param" + nParam, BitConverter.ToString(szString, 0, Math.Min(nMaxLength, szString.Length)).Replace("-", ""));
                return STATUS_OK;
            }
        }

        /// <summary>Sets the scanner's parameters back to its defaults (all stored parameters go).</summary>
        public static int SetDefaults()
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                List<string> lines = Lines(port);
                lines.RemoveAll(l => l.StartsWith("param", StringComparison.OrdinalIgnoreCase));
                Save(lines);
                return STATUS_OK;
            }
        }

        public static int GetDeviceId(ref string szDeviceId)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                szDeviceId = Value(Lines(port), "deviceid") ?? "";
                return STATUS_OK;
            }
        }

        public static int GetSwVersion(StringBuilder szSwVersion, int nMaxLength)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                string v = Value(Lines(port), "swversion") ?? "";
                szSwVersion.Append(v.Length > nMaxLength ? v.Substring(0, nMaxLength) : v);
                return STATUS_OK;
            }
        }

        /// <summary>
        /// Reports this assembly's version, whereas Opticon's wrapper reports the version of
        /// Csp2.dll itself.
        /// </summary>
        public static int GetDllVersion(StringBuilder szDllVersion, int nMaxLength)
        {
            string v = typeof(csp2).Assembly.GetName().Version.ToString();
            szDllVersion.Append(v.Length > nMaxLength ? v.Substring(0, nMaxLength) : v);
            return STATUS_OK;
        }

        /// <summary>Calls back every half second for each polled port whose scanner holds barcodes;
        /// the port is made the current one for the callback.</summary>
        public static int StartPolling(csp2CallBackFunction pfnCallBack)
        {
            lock (sync)
            {
                if (!IsOpen) return COMMUNICATIONS_ERROR;
                pollers[port] = pfnCallBack;
                pollingEnabled = true;
                if (pollTimer == null) pollTimer = new Timer(Poll, null, 500, 500);
                return STATUS_OK;
            }
        }

        public static int StopPolling()
        {
            lock (sync)
            {
                pollers.Clear();
                if (pollTimer != null) pollTimer.Dispose();
                pollTimer = null;
                return STATUS_OK;
            }
        }

        public static int EnablePolling() { pollingEnabled = true; return STATUS_OK; }
        public static int DisablePolling() { pollingEnabled = false; return STATUS_OK; }

        static int busy;
        static void Poll(object state)
        {
            if (Interlocked.Exchange(ref busy, 1) == 1) return;
            try
            {
                KeyValuePair<int, csp2CallBackFunction>[] polled;
                lock (sync) polled = pollers.ToArray();
                foreach (var p in polled)
                {
                    lock (sync)
                    {
                        if (!pollingEnabled || !openPorts.Contains(p.Key) || !File.Exists(FileOf(p.Key)) || Barcodes(p.Key).Count == 0) continue;
                        port = p.Key;
                    }
                    try { p.Value(); }
                    catch (Exception) { } // a failing callback must not end the polling thread
                }
            }
            finally { busy = 0; }
        }
    }
}
