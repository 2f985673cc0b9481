/*
 * Carries serial-port settings in types that mirror System.IO.Ports, so a caller can build them
 * for Init without using that library's enums. Each wrapper enum member is cast from the matching
 * library member, so the integer values line up one to one. A new instance starts with -1 for data
 * bits, read buffer size and read timeout, None for the three enums and false for the three flags.
 */
using System.IO.Ports;
using static ScannerInterface.SerialParameters;

namespace ScannerInterface {
    /// <summary>
    /// 
    /// 
    /// 
    /// 
    /// 
    /// </summary>
    /// <remarks>
    /// wraps serial paramters consts out of System.IO.Ports.SerialPort,
    /// so that the user of embedded ScannerInterface.dll does not need to reference System.IO.Ports.dll
    /// </remarks>
    public class SerialParameters {

        /// <summary>
        /// Because the values equal those of Handshake, casting through int, e.g.
        /// (Handshake)(int)spHandshake.XOnXOff, gives Handshake.XOnXOff.
        /// </summary>
        public enum spHandshake {
            None = (int)Handshake.None,
            XOnXOff = (int)Handshake.XOnXOff,
            RequestToSend = (int)Handshake.RequestToSend,
            RequestToSendXOnXOff = (int)Handshake.RequestToSendXOnXOff
        }
        public enum spParity {
            None = (int)Parity.None,
            Odd = (int)Parity.Odd,
            Even = (int)Parity.Even,
            Mark = (int)Parity.Mark,
            Space = (int)Parity.Space
        }
        public enum spStopBits {
            None = (int)StopBits.None,
            One = (int)StopBits.One,
            Two = (int)StopBits.Two,
            OnePointFive = (int)StopBits.OnePointFive
        }

        int dataBits;
        int readBufferSize;
        int readTimeout;
        spHandshake handshake;
        spParity parity;
        spStopBits stopBits;
        bool discardNull;
        bool dtrEnable;
        bool rtsEnable;

        /// <summary>
        /// Defaults are plain assignments, so a caller that leaves a field unset reads back exactly
        /// these values.
        /// </summary>
        public SerialParameters() {
                    dataBits = -1;
        readBufferSize = -1;
        readTimeout = -1;
        handshake = spHandshake.None;
        parity = spParity.None;
        stopBits = spStopBits.None;
        discardNull = false;
        dtrEnable =false;
        rtsEnable =false;
    }

    /// <summary>
    /// This setter and the ones below store the value as given, with no range or enum check, so
    /// negative or out-of-range numbers pass through.
    /// </summary>
    public int spDataBits {
        get { return dataBits; }
        set { dataBits = value; }
    }

    public bool spDiscardNull {
        get { return discardNull; }
        set { discardNull = value; }
    }

    public bool spDTREnable {
        get { return dtrEnable; }
        set { dtrEnable = value; }
    }

    public spHandshake spHandshakeProtocol {
        get { return handshake; }
        set { handshake = value; }
    }

    public spParity spParityBit {
        get { return parity; }
        set { parity = value; }
    }

    public int spReadBufferSize {
        get { return readBufferSize; }
        set { readBufferSize = value; }
    }

    public int spReadTimeout {
        get { return readTimeout; }
        set { readTimeout = value; }
    }

    public bool spRTSEnable {
        get { return rtsEnable; }
        set { rtsEnable = value; }
    }

    public spStopBits spStopBitsKind {
        get { return stopBits; }
        set { stopBits = value; }
    }
}
}
