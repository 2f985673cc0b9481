using System;

namespace ScannerInterface
{
    /// <summary>
    /// 
    /// 
    /// 
    /// 
    /// </summary>
    /// <remarks>
    /// global constants and declarations
    /// </remarks>
    public class ScParameter
    {
        //Names of fields used in this Programm

        public const string FIELD_BARCODE = "scan.barcode";
        /// <summary>
        /// Column names of the scan table that pInhaltAll returns; callers look up values by these
        /// strings, so renaming one breaks readers.
        /// </summary>
        public const string FIELD_TIMESTAMP = "scan.timestamp";
        public const string FIELD_CODETYPE = "scan.codetype";
        public const string FIELD_COMPORT = "scan.comport";

        #region Scanner Parameters (functions)
        //Scanner paramters are 3-digit decimal parameters defined in the CONFIGURATION GUIDE.
        //E.g., to scan a CODE 128 bar code, first scan the barcode configuration scanning
        //code in the Operator Guide or CONFIGURATION GUIDE. To obtain all parameters scan the
        //barcode in PARAMETER REFERENCE GUIDE and use this parameter in the appropriate method..

        //wbreader.lib functions
        public const int IWR_SCANNERNAME = 1100; //Scanner Label (0-8 characters)
        /// <summary>
        /// The 1100 block holds text settings, so values go through SetParam as strings within the
        /// lengths noted.
        /// </summary>
        public const int IWR_USER = 1101;        //(0-39 characters)
        public const int IWR_GROUP = 1102;       //User-configured group (0-39 characters)
        public const int IWR_LOCATION = 1103;    //User-configurable location identifier (0-39 characters)

        //Barcode Type 700-999
        public const int CODE_39 = 31;
        /// <summary>
        /// Numbers in this class are setting codes passed as the param argument of SetParam and
        /// GetParam, not the values of the settings.
        /// </summary>
        public const int UPC = 9;         // choose value of 9
        public const int CODE_128 = 8;
        public const int CODE_39_FULL_ASCII = 54;   //Lowercase or Uppercase for Full ASCII CODE 39
        public const int UPC_SUPPS = 53;

        //UPC/EAN 700-800
        public const int CON_UPC_E_TO_A = 41;       //Convert UPC-E to UPC-A
        public const int CON_EAN8_TO_EAN13 = 42;    //Convert EAN8 to EAN13
        public const int CON_EAN8_TO_EAN13_TYPE = 55;  //specifies which CONVERT EAN8 TO EAN 13 label code is to be used
        /// <summary>
        /// Values for this setting: 0 no check digit, 1 check and transmit, 2 check without
        /// transmitting.
        /// </summary>
        public const int UPC_A_CHECK_DIGIT = 43;    //default: No Checkdigit       = 0, Opt.2: Yes Checkdigit & Transmit =  1, 3: Yes Checkdigit & No Transmission = 2, 
        public const int UPC_E_CHECK_DIGIT = 44;    //default: No Checkdigit       = 0, Opt.2: Yes Checkdigit & Transmit =  1, 3: Yes Checkdigit & No Transmission = 2
        public const int CODE_39_CHECK_DIGIT = 46;  //default: 0=No check character, Opt.2: 1 = Yes check character, Transmit Bar Code, Opt.3: 2 = Yes check character, no transmit
        public const int XMIT_CODE_39_CHECK_DIGIT = 45;    //Transmit CODE 39 Check Digit    Odt.2: 0=No check character, 1 = Yes check character, Transmit Bar Code, 2 
        public const int UPCE_PREAMBLE = 37;    //TRANSMIT UPC-E Preamble    
        public const int UPCA_PREAMBLE = 36;    //TRANSMIT UPC-A Preamble    
        public const int EAN_128 = 52;          // default value 1, enable all

        //COUPON CODE 700-800
        public const int COUPON_CODE = 56;      //default value = 1, Opt.2 = 2

        //I2OF5 + D2OF5 1100-1200
        public const int I_2_OF_5 = 58;  //Enable/Disable I 2 of 5
        public const int I_2_OF_5_CHECK_DIGIT = 65;   //0= no Bar Code, 1= Bar Code; transmit data
        public const int XMIT_I_2_OF_5_CHECK_DIGIT = 64; //0= No Check Digit, 1 = Yes Check Digit
        public const int CON_ITF_14_TO_EAN_13 = 63;    // 0 = No Conversion Dissabled,  +  1 = Yes Conversion Enabled 
        //Message length description for 2of5
        public const int I_2_OF_5_LENGTH_1 = 59;
        public const int I_2_OF_5_LENGTH_2 = 60;
        //D2OF5
        public const int D_2_OF_5 = 57;
        public const int D_2_OF_5_LENGTH_1 = 61;
        public const int D_2_OF_5_LENGTH_2 = 62;

        //UPC-EAN
        public const int UPC_EAN_SECURITY_LEVEL = 47;      // parameter value must be different than 0
        public const int UPC_EAN_SUPP_REDUNDANCY = 48;      //   Minimum Entry  2, AutoDiscriminate 3, - 20

        //PARAMETER ADDENDUM - Barcode Type 550-749
        
		public const int CODE_39_XMIT_START_STOP = 550;
		public const int CODE_39_MINLEN = 551;
		public const int CODE_39_MAXLEN = 552;
		public const int CODE_128_MINLEN = 553;
		public const int CODE_128_MAXLEN = 554;
		public const int EAN13_ENABLE = 555;
		public const int EAN13_XMITCHECK = 556;
		public const int EAN13_ISBNISSN_ENABLE = 557;
		public const int UPCA_ENABLE = 558;
		public const int UPCA_XMITCHECK = 559;
		public const int UPCE_ENABLE = 560;
		public const int UPCE_XMITCHECK = 561;
		public const int EAN8_ENABLE = 562;
		public const int EAN8_XMITCHECK = 563;
		public const int CODABAR_ENABLE = 564;
		public const int CODABAR_VERIFY = 565;
		public const int CODABAR_XMITCHECK = 566;
		public const int CODABAR_NOSTARTSTOP = 567;
		public const int CODABAR_STARTSTOPTYPE = 568;
		public const int CHINESE25_ENABLE = 569;
		/// <summary>
		/// Code 93 uses 576 while 570 is skipped, so codes in this block are not strictly in
		/// sequence.
		/// </summary>
		public const int CODE_93_ENABLE = 576;
		public const int CODABLOCKF_ENABLE = 571;
		public const int ITF6_ENABLE = 572;
		public const int ITF6_XMITCHECK = 573;
		public const int ITF14_ENABLE = 574;
		public const int ITF14_XMITCHECK = 575;
		public const int SCANNER_ON_TIME = 17;
		public const int VOLUME = 2;
		public const int COMM_AWAKE_TIME = 32;
		public const int BAUD_RATE = 13;
		public const int BAUD_SWITCH_DELAY = 29;
		public const int RESET_BAUD_RATES = 28;
		public const int REJECT_REDUDANT_BARCODE = 4;
		public const int HOST_CONNECT_BEEP = 10;
		public const int HOST_COMPLETE_BEEP = 11;
		public const int LOW_BATTERY = 7;
		public const int AUTO_CLEAR = 15;
		public const int DELETE_FUNCTIONS = 33;
		public const int DATA_PROTECTION = 49;
		public const int MEMORY_FULL = 50;
		public const int MEMORY_LOW = 51;
		public const int MAX_BARCODE_LEN = 34;
		public const int LED_ON_TIME = 30;
		public const int STORE_RTC = 35;
		public const int ASCII_MODE = 79;
		public const int BEEPER_TOGGLE = 85;
		public const int BEEPER_AUTO_ON = 86;
		public const int SCRATCH_PAD = 38;
		public const int DEVICE_ID = 1002;
		public const int DEFAULT_DEVICE = 1007;
		public const int DLL_VERSION = 1008;
		public const int FIRMENWARE_VERSION = 1013;
		public const int DRIVE_LETTER = 1001;
		public const int PWROFFDELAY = 500;
		public const int SND_BEEPVOL = 501;
		public const int SND_KEYCLICK = 502;
		public const int DISP_CONTRAST = 503;
		public const int BT_NAME = 504;
		public const int BT_MASTERKEY = 505;
		public const int BT_SLAVEKEY = 506;
		public const int BT_SECURITY = 507;
		public const int LOGFILE = 508;
		public const int SERIAL = 509;
		public const int BT_DEFADDR = 510;
		public const int BT_ADDR = 511;
		public const int BATTERY = 512;
		public const int TCP_HOST = 513;
		public const int TCP_PORT = 514;
		public const int HTTP_URI = 515;
		public const int ENCRYPTION = 516;
		public const int SCP_OVER_HTTP = 517;
		public const int CONNECT_ON_START = 518;
		public const int SIM_PIN = 519;
		public const int APN = 520;
		public const int TONE = 700;
		public const int SCAN_ANGLE = 701;
		public const int NO_READ = 702;
		public const int SECURITY_LEVELS = 703;
		public const int BI_DIRECTIONAL_REDUNDANCY = 704;
		public const int TRANSMIT_CODEID = 705;
		public const int PREFIX = 706;
		public const int SUFFIX1 = 707;
		public const int SUFFIX2 = 708;
		public const int TRANSMISSION_FORMAT = 709;
		public const int UPCE1_ENABLE = 710;
		public const int BOOKLAND_EAN_ENABLE = 711;
		public const int DECODE_UPC_EAN_SUP = 712;
		public const int CUSTOM_SUP1 = 713;
		public const int CUSTOM_SUP2 = 714;
		public const int EAN8_ZERO_EXTEND = 715;
		public const int UPCE1_XMITCHECK = 716;
		public const int UPCE1_PREAMBLE = 717;
		public const int CON_UPC_E1_TO_A = 718;
		public const int BOOKLAND_ISBN_FORMAT = 719;
		public const int UCC_COUPON_EXTENDED_ENABLE = 720;
		public const int ISBT_128_ENABLE = 721;
		public const int TRIOPTIC_CODE39 = 722;
		public const int CON_CODE_39_TO_32 = 723;
		public const int CODE32_PREFIX = 724;
		public const int CODE93_MINLEN = 725;
		public const int CODE93_MAXLEN = 726;
		public const int CODE11_ENABLE = 727;
		public const int CODE11_MINLEN = 728;
		public const int CODE11_MAXLEN = 729;
		public const int CODE11_CHECK_DIGIT = 730;
		public const int CODE11_XMIT_CHECK_DIGIT = 731;		
		/// <summary>
		/// Listed out of order; 746 sits after the range that runs from 732 to 745.
		/// </summary>
		public const int CON_I_2_OF_5_TO_EAN13 = 746;
		public const int CODABAR_MINLEN = 732;
		public const int CODABAR_MAXLEN = 733;
		public const int CODABAR_CLSI = 734;
		public const int CODABAR_NOTIS = 735;
		public const int MSI_ENABLE = 736;
		public const int MSI_MINLEN = 737;
		public const int MSI_MAXLEN = 738;
		public const int MSI_CHECK_DIGIT = 739;
		public const int MSI_XMIT_CHECK_DIGIT = 740;
        public const int MSI_CHECK_DIGIT_ALG = 741;
        public const int GS1_DATABAR_14_ENABLE = 742;
        public const int GS1_DATABAR_LIMITED_ENABLE = 743;
        public const int GS1_DATABAR_EXPANDED_ENABLE = 744;
        public const int CON_GS1_DATABAR_TO_UPC_EAN = 745;
        public const int PDF417 = 747;
        public const int QRCODE = 748;
        public const int RSS = 749;
        public const int MICROPDF = 750;
        /// <summary>
        /// DATAMATRIX is 752 and MICROQR 751, so order of listing does not match code order.
        /// </summary>
        public const int DATAMATRIX = 752;
        public const int MICROQR = 751;

		public const int BEEP_AFTERSCAN = 753;
		public const int BEEPER_OFF = 754;
		public const int VIBRATION_AFTERSCAN = 755;
		public const int PICKLIST_MODE = 756;
		public const int DISPLAY_MODE = 757;
		public const int BTYPE_INDATA = 758;
		public const int BUTTON_MINUS = 759;
		public const int BUTTON_BT = 760;
		public const int BUTTON_PLUS = 761;
		public const int SCAN_LED = 762;


        
        #endregion

        /// <summary>
        /// The private constructor means the class is only a holder of constants and cannot be
        /// created.
        /// </summary>
        private ScParameter()
        {
        }

    }

}
