using System;
using Microsoft.VisualBasic;
using System.Data;

namespace ScannerInterface {

    /// <summary>
    /// 
    ///  Implementing ScannerInterface
    ///  </summary>
    ///  <remarks>
    ///  Class CableAdapter
    /// used with cables (no buttons, no beeper, just a barcode scanner)
    /// </remarks>>>
    public abstract class CableAdapter : IScanner {

        // This avoids instantiating this class unintentionally (it's abstract)
        protected CableAdapter() {
        }
        #region IScanner
        abstract public bool ClearData();

        /// <summary>
        /// Closes connection to cable
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        abstract public bool CloseConn();
        /// <summary>
        /// Cables keep no stored scans, so this is fixed at false and the stub members below
        /// likewise return false, zero, null or an empty value.
        /// </summary>
        public bool DataAvailable() {
            return false;
        }

        /// <summary>
        /// Left to each cable driver so it can take the port, baud rate and optional callbacks and
        /// serial settings.
        /// </summary>
        abstract public void Init(string comPort, int baudRate, IDelegates delegates = null, SerialParameters serialPrameters = null);

        /// <summary>
        /// Opens connection to cable
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        abstract public bool OpenConn();

        //Scanner Drivers
        public bool GetFile(string quellPfad, string zielPfad, bool delete) {
            return false;
        }

        //Gets the value of a config-setting
        public string GetParam(int param) {
            // Gives the text "False" rather than a setting value, so callers cannot tell an
            // unsupported setting from a real one.
            return Convert.ToString(false);
        }

        /// <summary>
        /// get number of saved scans
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        public int pAnzahlSaetze {
            get {
                // A cable stores no scans, so the count is always zero.
                return 0;
            }
        }
        abstract public int pComBaud { set; get; }
        abstract public SerialParameters pComParameter { set; get; }
        abstract public string pComPort { set; get; }

        public bool pDebugging {
            get {
                return false;
            }
            // Assignments are ignored; the getter always reports false.
            set {
            }
        }
        /// <summary>
        /// Left to the driver, which builds the table of scans it has received.
        /// </summary>
        abstract public DataTable pInhaltAll { get; }

        public bool Polling(bool @switch) {
            // Polling is never started for a cable; the call always reports failure.
            return false;
        }
        public int pPollingIntervall {
            get {
                return 0;
            }
            // The value is dropped; reading it always gives zero.
            set {
            }
        }
        public byte[] pRawData {
            get {
                // Callers must handle null, since a cable keeps no raw buffer here.
                return null;
            }
        }
        /// <summary>
        /// Abstract here, unlike the collector and terminal bases, where the suffix is a fixed
        /// empty string.
        /// </summary>
        abstract public string pSuffix { get; set; }

        public bool SendFile(string quellPfad, string zielPfad, bool delete) {
            return false;
        }

        //Sets a config-setting, if the cable has buttons
        public bool SetParam(int param, string wert) {
            return false;
        }

        //Sets the cable's clock
        public bool SetTime(System.DateTime datum) {
            return false;
        }
        
        //parses received raw data intoi data table
        public bool ReadAll() {
            return false;
        }

        public System.DateTime GetTime() {
            // DateTime.MinValue stands for "no clock" because a cable has none to read.
            return System.DateTime.MinValue;
        }

        /// <summary>
        /// wrapper function around SetParam (used for multiple parameters simultaneously)
        /// </summary>
        /// <param name="paramValues">dictionary with keys and values</param>
        /// <returns>true on success, false on fail</returns>
        public bool SetMultParam(System.Collections.Generic.Dictionary<int, string> paramValues) {
            // Always false; no setting is sent, even for an empty dictionary.
            return false;
        }

        abstract public string GetDriverName();

        abstract public string[] GetPortNames();
        #endregion
    }
}
