using System;
using System.Data;

namespace ScannerInterface {

    /// <summary>
    /// 
    ///  Implementing ScannerInterface
    /// </summary>
    /// <remarks>
    /// Class TerminalAdapter
    /// used for terminals which are based on a collector (with several buttons, no display, additional beeper required etc.)
    /// </remarks>>>
    public abstract class TerminalAdapter : IScanner {

        // This avoids instantiating this class unintentionally (it's abstract)
        protected TerminalAdapter() {
        }

        #region IScanner Members

        public abstract string GetDriverName();
        public abstract string[] GetPortNames();

        abstract public bool ClearData();

        /// <summary>
        /// Closes connection to terminal
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        abstract public bool CloseConn();

        abstract public bool DataAvailable();

        /// <summary>
        /// Unlike the cable and collector bases, terminals must implement file transfer in both
        /// directions.
        /// </summary>
        abstract public bool GetFile(string quellPfad, string zielPfad, bool delete);

        abstract public string GetParam(int param);

        /// <summary>
        /// Opens connection to terminal
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        abstract public bool OpenConn();

        /// <summary>
        /// get number of saved scans
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        abstract public int pAnzahlSaetze { get; }
        abstract public int pComBaud { set; get; }
        abstract public SerialParameters pComParameter { set; get; }
        abstract public string pComPort { set; get; }
        abstract public bool pDebugging { set; get; }
        abstract public DataTable pInhaltAll { get; }
        abstract public bool Polling(bool @switch);
        abstract public int pPollingIntervall { set; get; }
        abstract public byte[] pRawData { get; }
        /// <summary>
        /// Always empty, and assignments are ignored, as in the collector base.
        /// </summary>
        public string pSuffix {
            get {
                return "";
            }
            set {
            }
        }
        abstract public bool ReadAll();

        abstract public bool SendFile(string quellPfad, string zielPfad, bool delete);

        //Sets a config-setting on the terminal
        abstract public bool SetParam(int param, string wert);

        /// <summary>
        /// wrapper function around SetParam (used for multiple parameters simultaneously)
        /// </summary>
        /// <param name="paramValues">dictionary with keys and values</param>
        /// <returns>true on success, false on fail</returns>
        abstract public bool SetMultParam(System.Collections.Generic.Dictionary<int, string> paramValues);

        //Sets the time on the barcode terminal
        abstract public bool SetTime(DateTime datum);
        abstract public DateTime GetTime();
        /// <summary>
        /// Serial settings and callbacks are optional; a driver must handle null for both.
        /// </summary>
        abstract public void Init(string comPort, int baudRate, IDelegates delegates = null, SerialParameters serialPrameters = null);
        #endregion

    }
}
