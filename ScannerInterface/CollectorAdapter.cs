using System;
using System.Data;

namespace ScannerInterface {

    /// <summary>
    /// 
    ///  Implementing ScannerInterface
    /// </summary>
    /// <remarks>
    /// Class CollectorAdapter
    /// used with collectors (with buttons, with beeper etc)
    /// </remarks>>>
    public abstract class CollectorAdapter : IScanner {

        // This avoids instantiating this class unintentionally (it's abstract)
        protected CollectorAdapter() {
        }

        #region IScanner Members
        public abstract bool ClearData();

        /// <summary>
        /// Closes connection to collector
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        public abstract bool CloseConn();

        /// <summary>
        /// Each collector driver decides how to check for cached scans.
        /// </summary>
        public abstract bool DataAvailable();

        public abstract string GetParam(int param);
        public abstract void Init(string comPort, int baudRate, IDelegates delegates = null, SerialParameters serialPrameters = null);


        /// <summary>
        /// Opens connection to collector
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        public abstract bool OpenConn();

        /// <summary>
        /// get number of saved scans
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        public abstract int pAnzahlSaetze { get; }
        public abstract int pComBaud { set; get; }
        public abstract SerialParameters pComParameter { set; get; }
        public abstract string pComPort { set; get; }
        /// <summary>
        /// Unlike the cable base, collectors must carry a real debugging flag.
        /// </summary>
        public abstract bool pDebugging { set; get; }
        public abstract DataTable pInhaltAll { get; }
        public abstract bool Polling(bool @switch);
        public abstract int pPollingIntervall { set; get; }
        public abstract byte[] pRawData { get; }

        public bool GetFile(string quellPfad, string zielPfad, bool delete) {
            // File transfer is not offered for collectors and always reports failure.
            return false;
        }

        public string pSuffix {
            get {
                // Always empty and the setter drops its value, so a suffix never reaches a
                // collector.
                return "";
            }
            set {
            }
        }

        public bool SendFile(string quellPfad, string zielPfad, bool delete) {
            return false;
        }

        public abstract bool ReadAll();

        //sets a scanner parameter (only for devices with display, buttons and beeper)
        public abstract bool SetParam(int param, string wert);

        /// <summary>
        /// wrapper function around SetParam (used for multiple parameters simultaneously)
        /// </summary>
        /// <param name="paramValues">dictionary with keys and values</param>
        /// <returns>true on success, false on fail</returns>
        public abstract bool SetMultParam(System.Collections.Generic.Dictionary<int, string> paramValues);

        //used for collectors: called directly after setting internal clock of a barcode collector
        public abstract bool SetTime(System.DateTime datum);
        /// <summary>
        /// Each collector driver must read its own clock; no default is given.
        /// </summary>
        public abstract System.DateTime GetTime();
        #endregion

        public abstract string GetDriverName();
        public abstract string[] GetPortNames();
    }
}
