using System;
using System.Data;

namespace ScannerInterface {

    /// <summary>
    /// Callbacks a driver may call when data arrives and on each poll; Init accepts null, so
    /// drivers must check before calling.
    /// </summary>
    public interface IDelegates {

        void DataReceived();

        void PollingEvent();
    }

    /// <summary>
    /// 
    /// 
    /// 
    /// 
    /// 
    /// </summary>
    /// <remarks>
    /// Interface for classes which want to implement it and are used with scanner.dll
    /// </remarks>
    public interface IScanner {

        /// <summary>
        /// Must come before OpenConn so the port, baud rate and optional settings are known; null
        /// serial settings leave the driver its defaults.
        /// </summary>
        void Init(string comPort, int baudRate, IDelegates delegates = null, SerialParameters serialPrameters = null);

        /// <summary>
        /// gets raw data received from scanner
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        byte[] pRawData { get; }

        /// <summary>
        /// get and set polling intervall for recieving data
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        int pPollingIntervall { get; set; }

        /// <summary>
        /// activate or deactive debuging 
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        bool pDebugging { get; set; }
        /// <summary>
        /// get and set com port to be used 
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        string pComPort { get; set; }
        /// <summary>
        /// Baud rate in bits per second, as passed to Init.
        /// </summary>
        int pComBaud { get; set; }

        /// <summary>
        /// Same serial settings object as passed to Init; its -1 values mean unset.
        /// </summary>
        SerialParameters pComParameter { set; get; }

        /// <summary>
        /// get and set filesuffix for file put
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        string pSuffix { get; set; }

        /// <summary>
        /// get all data as a datatable object
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        DataTable pInhaltAll { get; }

        /// <summary>
        /// number of saved datarows in datatable
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        int pAnzahlSaetze { get; }

        /// <summary>
        /// open connection with comport settings used
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        bool OpenConn();

        /// <summary>
        /// close connection with comport settings used
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        bool CloseConn();

        /// <summary>
        /// determines available com ports on calling host
        /// </summary>
        /// <returns>array with com port names</returns>
        /// <remarks>
        /// </remarks>
        string[] GetPortNames();

        /// <summary>
        /// transmit file to scanner (only works after ReadAll)
        /// </summary>
        /// <param name="quellPfad"> source path of file</param>
        /// <param name="zielPfad">target path of file</param>
        /// <param name="Delete">true if file is to be deleted after successful put</param>
        /// <returns>true on success</returns>
        /// <remarks>
        /// </remarks>
        bool SendFile(string quellPfad, string zielPfad, bool Delete);

        /// <summary>
        /// retrieve file from scanner 
        /// (only works after ReadAll)
        /// </summary>
        /// <param name="quellPfad"></param>
        /// <param name="zielPfad"></param>
        /// <param name="delete"></param>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        bool GetFile(string quellPfad, string zielPfad, bool delete);

        /// <summary>
        /// set parameter of scanner (must be in scanner config mode)
        /// </summary>
        /// <param name="param">parameter to set</param>
        /// <param name="wert">value to set</param>
        /// <returns>true on success</returns>
        /// <remarks>
        /// </remarks>
        bool SetParam(int param, string wert);

        /// <summary>
        /// wrapper function around SetParam (used for multiple parameters simultaneously)
        /// </summary>
        /// <param name="paramValues">dictionary with keys and values</param>
        /// <returns>true on success, false on fail</returns>
        bool SetMultParam(System.Collections.Generic.Dictionary<int, string> paramValues);

        /// <summary>
        /// get parameter out of scanner (must be ins config state)
        /// </summary>
        /// <param name="param">parameter to get</param>
        /// <returns>value of parameter</returns>
        /// <remarks>
        /// </remarks>
        string GetParam(int param);

        /// <summary>
        /// read data stored in scanner 
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// (may take some time) 
        /// not needed for GetTime() SetTime() SendFile() GetFile())
        /// Parses data only if Delete is not successful so that polling can be used
        /// </remarks>
        bool ReadAll();

        /// <summary>
        /// delete all data stored in scanner
        /// (must be in scanner config state)
        /// </summary>
        /// <returns>true on success</returns>
        /// <remarks>
        /// </remarks>
        bool ClearData();

        /// <summary>
        /// used for terminals: send command to get data
        /// used for collectors: check wether collector has cached scans 
        /// </summary>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        bool DataAvailable();

        /// <summary>
        /// set internal clock of terminal /collector
        /// </summary>
        /// <param name="datum">date to be set</param>
        /// <returns>true on success</returns>
        /// <remarks>
        /// </remarks>
        bool SetTime(DateTime datum);

        // get internal clock of terminal / collector
        DateTime GetTime();

        /// <summary>
        /// activate automatic retrieval of data
        /// </summary>
        /// <param name="switch">true for switching on</param>
        /// <returns>true on success false otherwise</returns>
        /// <remarks>
        /// </remarks>
        bool Polling(bool @switch);

        /// <summary>
        /// get driver name for usage in dll
        /// </summary>
        /// <returns>name of driver</returns>
        /// <remarks>
        /// </remarks>
        string GetDriverName();

    }

}
