/*
 * Adapts an Opticon scanner, driven through the Opticon.csp2 calls, to the
 * ScannerInterface.CollectorAdapter contract. The usual sequence is Init (stores and range-checks
 * the COM port), then OpenConn (opens it), then pAnzahlSaetze or ReadAll (fetch the stored scans
 * into the shared DataTable), then ClearData and CloseConn. Almost every member maps the numeric
 * csp2 status code to a bool or to a ScannerException with a German message. A one-second wait
 * flag is armed after ReadData and ClearData, and most later device calls block on it first.
 * GetPortNames finds candidate ports through WMI.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Data;
using System.Management;
using System.Text;
namespace CS1504NET
{
	public class CS1504 : ScannerInterface.CollectorAdapter
	{
		private const string DRIVER_NAME = "Prolific";
		/// <summary>
		/// Status values returned by the csp2 calls: zero means success and the negative values are
		/// driver errors. DataAvailable and ReadData reuse zero to mean no data.
		/// </summary>
		private const int STATUS_OK = 0;
		private const int COMMUNICATIONS_ERROR = (-1);
		private const int BAD_PARAM = (-2);
		private const int SETUP_ERROR = (-3);
		private const int INVALID_COMMAND_NUMBER = (-4);
		private const int COMMAND_LRC_ERROR = (-7);
		private const int RECEIVED_CHARACTER_ERROR = (-8);
		private const int GENERAL_ERROR = (-9);
		/// <summary>
		/// Unlike the driver errors, these two codes are positive, so paths that test iRet &gt;= 0
		/// as success would treat them as success.
		/// </summary>
		private const int FILE_NOT_FOUND = 2;
		private const int ACCESS_DENIED = 5;
		private const int PARAM_OFF = 0;
		private const int PARAM_ON = 1;
		private const int DATA_AVAILABLE = 1;
		private const int NO_DATA_AVAILABLE = 0;
		private const int DETERMINE_SIZE = 0;
		/// <summary>
		/// These three numbers are GetParam selectors that this class answers itself (device id,
		/// DLL version) and never sends as device parameters. PRM_SRIAL_NUMBER, by contrast, is
		/// passed through to csp2.GetParam and csp2.SetParam.
		/// </summary>
		private const int SCANNER_DEVICE_ID = 1002;
		private const int DLL_VERSION2 = 1008;
		private const int DLL_VERSION = 1013;
		private const int PRM_SRIAL_NUMBER = 38;
		/// <summary>
		/// Valid COM numbers run from 1 to 16 inclusive, because the setter tests value &gt;
		/// COMNr_Min. Anything else leaves comPort at COMNr_Undefined.
		/// </summary>
		private const int COMNr_Min = 0;
		private const int COMNr_Max = 16;
		private const int COMNr_Undefined = (-1);
		private int comPort;
		/// <summary>
		/// ReadAll fills this table, and pInhaltAll hands out the same instance, so callers see
		/// later clears and refills.
		/// </summary>
		private DataTable inhaltAll;
		private int baudRate;
		private bool debugging;
		private ScannerInterface.IDelegates delegates;
		/// <summary>
		/// Resets the scanner configuration and reports true only for STATUS_OK. Every other code
		/// yields false rather than an exception.
		/// </summary>
		protected bool setDefaults()
		{
			int iRet;
			iRet = Opticon.csp2.SetDefaults();
			if (iRet == STATUS_OK)
				return true;
			return false;
		}
		/// <summary>
		/// Builds the four-column schema that ReadAll fills in this order: timestamp, barcode, code
		/// type, COM port.
		/// </summary>
		public CS1504()
		{
			inhaltAll = new DataTable();
			inhaltAll.Columns.Add("scan.timestamp", typeof(DateTime));
			inhaltAll.Columns.Add("scan.barcode", typeof(string));
			inhaltAll.Columns.Add("scan.codetype", typeof(string));
			inhaltAll.Columns.Add("scan.comport", typeof(string));
			wait = false;
		}
		/// <summary>
		/// The timer is kept in a field so it stays reachable until its callback has cleared wait.
		/// </summary>
		private System.Threading.Timer timerObj;
		private bool wait;
		/// <summary>
		/// Arms the one-second gate after a device read or clear. It first waits out any gate
		/// already running, so only one timer is pending at a time.
		/// </summary>
		private void TimerStart()
		{
			TimerWait();
			wait = true;
			// A due time of 1000 ms with period -1 fires TimerCall once and never repeats.
			timerObj = new System.Threading.Timer(TimerCall, null, 1000, -1);
		}
		/// <summary>
		/// Polls every 50 ms until TimerCall clears the flag. A call made right after ReadData or
		/// ClearData can therefore block for up to about one second.
		/// </summary>
		private void TimerWait()
		{
			while (wait)
			{
				System.Threading.Thread.Sleep(50);
			}
		}
		private void TimerCall(object state)
		{
			wait = false;
		}
		/// <summary>
		/// Waits for the gate, erases the stored scans, then re-arms the gate, so the next gated
		/// call is delayed by about a second.
		/// </summary>
		public override bool ClearData()
		{
			int iRet;
			TimerWait();
			iRet = Opticon.csp2.ClearData();
			TimerStart();
			switch (iRet)
			{
				case STATUS_OK:
					{
						return true;
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
					}

				case INVALID_COMMAND_NUMBER:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
					}

				case RECEIVED_CHARACTER_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
					}

				case GENERAL_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
					}

				// Codes without a case here, such as BAD_PARAM, COMMAND_LRC_ERROR or a positive
				// value, return false instead of throwing.
				default:
					{
						return false;
					}
			}
		}
		/// <summary>
		/// Releases the port through csp2.Restore. It neither waits on nor arms the timer gate.
		/// </summary>
		public override bool CloseConn()
		{
            int iRet;
            iRet = Opticon.csp2.Restore();
			switch (iRet)
			{
				case STATUS_OK:
					{
						return true;
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
					}

				case INVALID_COMMAND_NUMBER:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
					}

				case RECEIVED_CHARACTER_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
					}

				case GENERAL_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
					}

				default:
					{
						return false;
					}
			}
		}
		/// <summary>
		/// Only 1 and 0 map to a bool. Every other code, including unlisted ones, throws.
		/// </summary>
		public override bool DataAvailable()
		{
            int iRet;
            iRet = Opticon.csp2.DataAvailable();
			switch (iRet)
			{
				case DATA_AVAILABLE:
					{
						return true;
					}

				case NO_DATA_AVAILABLE:
					{
						return false;
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
					}

				case INVALID_COMMAND_NUMBER:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
					}

				case RECEIVED_CHARACTER_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
					}

				case GENERAL_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
					}

				default:
					{
						throw new ScannerInterface.ScannerException("Unbekannte Fehler");
					}
			}
		}
		/// <summary>
		/// Each selector waits on the timer gate except the two DLL version cases. The cases set
		/// iRet and strRetParam, and the shared switch at the end turns a non-zero iRet into a
		/// ScannerException.
		/// </summary>
		public override string GetParam(int param)
		{
            int iRet = 0;
            string strRetParam = null;
            switch (param)
			{
				case SCANNER_DEVICE_ID:
					{
                            // wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
                            TimerWait();
                            iRet = Opticon.csp2.ReadData();
                            TimerStart();
                            // The device id is read only when ReadData did not fail. Otherwise
                            // strRetParam stays null.
                            if (iRet >= 0)
                            {
                                string strDeviceId = "";
                                iRet = Opticon.csp2.GetDeviceId(ref strDeviceId);
                                strRetParam = strDeviceId;
                            }
                            // Resetting iRet means a failing GetDeviceId never throws here. The
                            // caller receives whatever string the call left, or null.
                            iRet = 0;

							break;
						}

				// Asks the DLL for its version text with a 20-character buffer. This does not
				// touch the scanner, so it skips the timer gate and WakeUp.
				case DLL_VERSION2:
					{
                            StringBuilder vers = new StringBuilder();
                            iRet = Opticon.csp2.GetDllVersion(vers, 20);
                            strRetParam = vers.ToString();
                            if (iRet >= 0)
                            {
                                iRet = 0;
                            }
							break;
						}

                case DLL_VERSION:
                    {
                            StringBuilder ver_str = new StringBuilder();
                            iRet = Opticon.csp2.GetDllVersion(ver_str, 20);
                            // On a negative result iRet keeps the error code and the switch below
                            // throws. The DLL_VERSION2 branch treats the result the same way.
                            if (iRet >= 0)
                            {
                                strRetParam = ver_str.ToString();
                                iRet = 0;
                            }
                            break;
                        }

				case PRM_SRIAL_NUMBER:
					{
						//wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
						TimerWait();
                        Opticon.csp2.WakeUp();
						// erstmal den Scanner aufwecken...
						byte[] S = new byte[32];

                        // The serial number comes back in a 32-byte buffer. BytesToString reads it
                        // as 16 two-byte characters.
                        iRet = Opticon.csp2.GetParam(PRM_SRIAL_NUMBER, S, S.Length);
                        // Trim removes surrounding white space, and the Replace then strips the
                        // NUL characters that pad the unused buffer slots.
                        strRetParam = BytesToString(S).Trim();
                        strRetParam = strRetParam.Replace("\0", "");
                            break;
					}

				default:
					{
                        //wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
                        TimerWait();
                        // erstmal den Scanner aufwecken...
                        Opticon.csp2.WakeUp();
                        // Only one byte is requested, but ToInt32 reads the first four bytes of
                        // the zeroed buffer. On a little-endian host a returned byte of 5
                        // therefore yields "5".
                        byte[] T = new byte[10];
                        iRet = Opticon.csp2.GetParam(param, T, 1);
                        strRetParam = BitConverter.ToInt32(T, 0).ToString();
                        break;
					}
			}

            // STATUS_OK returns the value. Every other code, including unknown ones, throws with a
            // message for that code.
            if (iRet == STATUS_OK)
            {
                return strRetParam;
            }
            else switch (iRet)
            {

                case COMMUNICATIONS_ERROR:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
                    }

                case BAD_PARAM:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet einen falschen Parameter");
                    }

                case SETUP_ERROR:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Installation");
                    }

                case INVALID_COMMAND_NUMBER:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
                    }

                case COMMAND_LRC_ERROR:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet einen LRC Fehler");
                    }

                case RECEIVED_CHARACTER_ERROR:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
                    }

                case GENERAL_ERROR:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
                    }

                case FILE_NOT_FOUND:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet: Datei wurde nicht gefunden.");
                    }

                case ACCESS_DENIED:
                    {
                        throw new ScannerInterface.ScannerException("Scanner meldet: Zugriff verweigert");
                    }

                default:
                    {
                        throw new ScannerInterface.ScannerException("Unbekannter Fehler");
                    }
            }
		}
		/// <summary>
		/// Decodes pairs of bytes into characters with BitConverter.ToChar in host byte order. It
		/// is the inverse of StringToBytes.
		/// </summary>
		protected string BytesToString(byte[] bytes)
		{
			// The size works out to about half the input length. For 32 bytes, Round(16 - 1) + 1
			// gives 16 characters. For 5 bytes, Round(1.5) rounds to even as 2, giving 3
			// characters, and the loop fills only two, so the last stays NUL. For an empty array
			// the size is 0.
			char[] retChar = new char[(int)Math.Round(Convert.ToDouble(bytes.Length) / 2d - 1d) + 1];
            byte[] abySeriel = new byte[2];
            for (int i = 0; i <= bytes.Length - 2; i += 2)
            {
					Array.ConstrainedCopy(bytes, i, abySeriel, 0, 2);
					char dummy = BitConverter.ToChar(abySeriel, 0);
					retChar[(int)Math.Round(i / 2d)] = dummy;
                }

			return new string(retChar);
		}
		/// <summary>
		/// Opens the port currently held in pComPort. If the setter rejected the value, that port
		/// is -1.
		/// </summary>
		public override bool OpenConn()
		{
			long st_ini = Opticon.csp2.Init(Conversions.ToInteger(pComPort));
			switch (st_ini)
			{
				case STATUS_OK:
					{
						return true;
					}

				case BAD_PARAM:
					{
						throw new ScannerInterface.ScannerException("Es wurde ein falscher COM-Port übergeben");
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("COM Port ", pComPort), " konnte nicht aktiviert werden")));
					}
			}
			// Any status other than the three handled ones returns false.
			return false;
		}
		/// <summary>
		/// Returns the number of stored scans from ReadData, after waiting on the timer gate. It
		/// then re-arms the gate, so a ReadAll that follows waits about a second before touching
		/// the device.
		/// </summary>
		public override int pAnzahlSaetze
		{
			get
			{
				int iRet;

				// wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
				TimerWait();

				iRet = Opticon.csp2.ReadData();
				TimerStart();

				// A positive result is the record count. Zero means no data, and negative values
				// are errors.
				if (iRet > 0)
				{
					return iRet;
				}
				else switch (iRet)
				{
					case NO_DATA_AVAILABLE:
						{
							return 0;
						}

					case COMMUNICATIONS_ERROR:
						{
							throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
						}

					case INVALID_COMMAND_NUMBER:
						{
							throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
						}

					case RECEIVED_CHARACTER_ERROR:
						{
							throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
						}

					case GENERAL_ERROR:
						{
							throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
						}

					default:
						{
							throw new ScannerInterface.ScannerException("Unbekannter Fehler");
						}
				}
			}
		}
		/// <summary>
		/// Always reports the 9600 that Init stores. The setter ignores its value.
		/// </summary>
		public override int pComBaud
		{
			get
			{
				return baudRate;
			}

			set
			{
			}
		}
		/// <summary>
		/// Serial parameters are not kept. The getter always returns null and the setter does
		/// nothing.
		/// </summary>
		public override ScannerInterface.SerialParameters pComParameter
		{
			get
			{
				return null;
			}

			set
			{
			}
		}
		/// <summary>
		/// Holds the port as an integer and exposes it as a string.
		/// </summary>
		public override string pComPort
		{
			get
			{
				return Conversions.ToString(comPort);
			}

			set
			{
				// A value that is not numeric makes Conversions.ToInteger throw before this check.
				// A numeric value outside 1 to 16 sets COMNr_Undefined and then throws.
				if (Conversions.ToInteger(value) > COMNr_Min & Conversions.ToInteger(value) <= COMNr_Max)
				{
					comPort = Conversions.ToInteger(value);
				}
				else
				{
					comPort = COMNr_Undefined;
					throw new ScannerInterface.WrongParameterException("COM-Port ungültig");
				}
			}
		}
		/// <summary>
		/// Calls csp2.SetDebugMode. The cached debugging flag changes only when the driver returns
		/// STATUS_OK.
		/// </summary>
		public override bool pDebugging
		{
			get
			{
				return debugging;
			}

			set
			{
				int iRet;
				if (value)
				{
					iRet = Opticon.csp2.SetDebugMode(1);
				}
				else
				{
					// Bei Opticon bedeutet 0 "Log-Modus"
					iRet = Opticon.csp2.SetDebugMode(1);
				}
				// Any failure leaves debugging unchanged. FILE_NOT_FOUND has its own message, and
				// every other code is unknown.
				switch (iRet)
				{
					case STATUS_OK:
						{
							debugging = value;
							break;
						}

					case FILE_NOT_FOUND:
						{
							throw new ScannerInterface.ScannerException("Scanner meldet: Datei wurde nicht gefunden.");
						}

					default:
						{
							throw new ScannerInterface.ScannerException("Unbekannter Fehler");
						}
				}
			}
		}
		/// <summary>
		/// Returns the live table that ReadAll fills. It is not a copy.
		/// </summary>
		public override DataTable pInhaltAll
		{
			get
			{
				return inhaltAll;
			}
		}
		/// <summary>
		/// Polling is not offered: Polling always returns false, and the interval below always
		/// reads 0 and ignores writes.
		/// </summary>
		public override bool Polling(bool @switch)
		{
			return false;
		}
		public override int pPollingIntervall
		{
			get
			{
				return 0;
			}

			set
			{
			}
		}
		/// <summary>
		/// No raw byte data is exposed. The getter always returns null.
		/// </summary>
		public override byte[] pRawData
		{
			get
			{
				return null;
			}
		}
		/// <summary>
		/// Copies every stored scan into inhaltAll, one row per packet index. A packet that throws
		/// gets the fixed fallback timestamp and still produces a row. In that case the method
		/// throws "LOW POWER" after the loop, with the rows already added.
		/// </summary>
		public override bool ReadAll()
		{
			int iRet;
			bool updateDataTime = false;
			int iAnz = pAnzahlSaetze;
			// With zero records the table is not cleared, so earlier rows remain and the method
			// returns false.
			if (iAnz > 0)
			{
				inhaltAll.Rows.Clear();
				// A single packet variable is reused for every index.
				Opticon.csp2.BarCodeDataPacket sDataPacket = new Opticon.csp2.BarCodeDataPacket();
				for (int i = 0; i <= iAnz - 1; i++)
				{
					try
					{
						iRet = Opticon.csp2.GetPacket(ref sDataPacket, i);
					}
					catch (Exception ex)
					{
						// The exception is swallowed. Setting iRet to 0 lets the row be added with
						// the fallback timestamp, and updateDataTime records that this happened.
						ProjectData.SetProjectError(ex);
						iRet = 0;
						sDataPacket.dtTimestamp = Conversions.ToDate("01/01/2009 12:00:00");
						updateDataTime = true;
						ProjectData.ClearProjectError();
					}


					// Rows are added in the column order set up by the constructor. The comport
					// column receives the integer comPort.
					if (iRet >= 0)
					{
						inhaltAll.Rows.Add(sDataPacket.dtTimestamp, sDataPacket.strBarData, sDataPacket.strId, comPort);
					}
					else
					{
						switch (iRet)
						{
							case COMMUNICATIONS_ERROR:
								{
									throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
								}

							case INVALID_COMMAND_NUMBER:
								{
									throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
								}

							case RECEIVED_CHARACTER_ERROR:
								{
									throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
								}

							case GENERAL_ERROR:
								{
									throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
								}

							default:
								{
									//Schönheitsfehler!
									//Hier muss gleich abgebrochen werden, da ansonsten die nachfolgenden Fehlerwerte nicht mehr passen
									//Die nachfolgenden Fehlerwerte werden als ReceivedWValue gewertet, da LRC an der Stelle nicht stimmt
									return false;
								}
						}
					}
				}

				// The LOW POWER exception is raised only after all packets have been read, so
				// inhaltAll already holds the full set of rows.
				if (updateDataTime == true)
				{
					throw new ScannerInterface.ScannerException("LOW POWER");
				}
				else
				{
					return true;
				}
			}

			return false;
		}
		/// <summary>
		/// Converts wert to bytes first, so a bad number throws FormatException before any device
		/// call. It then picks the csp2 call by parameter number and maps the resulting code.
		/// </summary>
		public override bool SetParam(int param, string wert)
		{
            int iRet = 0;

            byte[] bytes;
            if (param == PRM_SRIAL_NUMBER)
            {
                bytes = StringToBytes(wert);
            }
            else
            {
                // Non-serial parameters are sent as the four bytes of a 32-bit integer in host
                // byte order.
                int dummy = int.Parse(wert);
                bytes = BitConverter.GetBytes(dummy);
            }

            switch (param)
            {
                case PRM_SRIAL_NUMBER:
                    {
                        // StringToBytes uses two bytes per character, so at most 16 characters fit
                        // in the 32-byte limit.
                        if (bytes.Length <= 32)
                        {
                            //wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
                            TimerWait();
                            // erstmal den Scanner aufwecken...
                            Opticon.csp2.WakeUp();
                            iRet = Opticon.csp2.SetParam(PRM_SRIAL_NUMBER, bytes, bytes.Length);
                        }
                        else
                        {
                            throw new ScannerInterface.WrongParameterException("Die Daten, die übergeben wurden, sind zu gross.");
                        }

                        break;
                    }

                // For parameter 1007 the bytes from wert are ignored and SetDefaults is called
                // instead of SetParam.
                case 1007:
                    {
                        //wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
                        TimerWait();
                        // erstmal den Scanner aufwecken...
                        Opticon.csp2.WakeUp();
                        iRet = Opticon.csp2.SetDefaults();
                        break;
                    }

                default:
                    {
                        //wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
                        TimerWait();
                        // erstmal den Scanner aufwecken...
                        Opticon.csp2.WakeUp();

                        iRet = Opticon.csp2.SetParam(param, bytes, bytes.Length);
                        break;
                    }
            }

			switch (iRet)
			{
				case STATUS_OK:
					{
						return true;
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
					}

				case BAD_PARAM:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen falschen Parameter");
					}

				case SETUP_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Installation");
					}

				case INVALID_COMMAND_NUMBER:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
					}

				case COMMAND_LRC_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen LRC Fehler");
					}

				case RECEIVED_CHARACTER_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
					}

				case GENERAL_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
					}

				case FILE_NOT_FOUND:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet: Datei wurde nicht gefunden.");
					}

				case ACCESS_DENIED:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet: Zugriff verweigert");
					}

				// Unknown codes return false, which stops SetMultParam.
				default:
					{
						return false;
					}
			}
		}
		/// <summary>
		/// Encodes each character as two bytes in host byte order, which is the layout
		/// BytesToString expects.
		/// </summary>
		protected byte[] StringToBytes(string wert)
		{
			char[] c = wert.ToCharArray();
            // This works out to 2 * c.Length bytes. For example "AB" gives 4 bytes and an empty
            // string gives 0.
            byte[] retC = new byte[(2 * (c.Length - 1) + 1) - 0 + 1];
            for (int i = 0; i <= c.Length - 1; i++)
            {
					byte[] b = BitConverter.GetBytes(c[i]);
					retC[(2 * i)] = b[0];
					retC[(2 * i + 1)] = b[1];
                }

			return retC;
		}
		/// <summary>
		/// Sets the scanner clock directly, without waiting on the timer gate or calling WakeUp
		/// first.
		/// </summary>
		public override bool SetTime(DateTime datum)
		{
            int iRet;
			iRet = Opticon.csp2.SetTime(datum);

			switch (iRet)
			{
				case STATUS_OK:
					{
						return true;
					}

				case COMMUNICATIONS_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen Fehler in der Kommunikation");
					}

				case INVALID_COMMAND_NUMBER:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet eine ungültige Befehlsnummer");
					}

				case RECEIVED_CHARACTER_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet ein fehlerhaftes empfangenes Zeichen");
					}

				case GENERAL_ERROR:
					{
						throw new ScannerInterface.ScannerException("Scanner meldet einen allgemeinen Fehler");
					}

				default:
					{
						return false;
					}
			}
		}
		/// <summary>
		/// Reads the scanner clock after waiting on the gate and waking the scanner. If the call
		/// throws, the method returns a fixed fallback date and shows a blocking warning dialog, so
		/// it must run where a UI message box is allowed.
		/// </summary>
		public override DateTime GetTime()
		{
			DateTime datTime;

			//wenn ein Scan erfolgt ist wird StartScanner ein wenig Zeit benötigen
			TimerWait();
			// erstmal den Scanner aufwecken...
			Opticon.csp2.WakeUp();

            // Variable auf einen DefaultWert setzen
            //("Datum" initialisieren)

			datTime = default(DateTime);
			try
			{
					int iRet = Opticon.csp2.GetTime(ref datTime);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				// This uses the same fallback value that ReadAll stores for packets that throw.
				datTime = Conversions.ToDate("01/01/2009 12:00:00");

				Interaction.Beep();
				Interaction.MsgBox("Scanner meldet schwache Batterie. Bitte wechseln Sie die Batterie und stellen die Uhrzeit neu." + Constants.vbCrLf + "Achtung: Durch die schwache Batterie kann das Scan-Datum nicht korrekt dargestellt werden", MsgBoxStyle.Critical, "Warnung");
				ProjectData.ClearProjectError();
			}

			return datTime;
		}

		/// <summary>
		/// The baudRate and serialPrameters arguments are ignored, and 9600 is stored instead. The
		/// port goes through the pComPort setter, so an invalid port throws WrongParameterException
		/// here.
		/// </summary>
		public override void Init(string comPort, int baudRate, ScannerInterface.IDelegates delegates = null, ScannerInterface.SerialParameters serialPrameters = null)
		{
            this.baudRate = 9600;
            this.pComPort = comPort;
            this.delegates = delegates;
		}

		/// <summary>
		/// Applies each entry through SetParam in dictionary enumeration order.
		/// </summary>
		public override bool SetMultParam(Dictionary<int, string> paramValues)
		{
            bool returnValue = true;
            if (paramValues.Count > 0)
            {
                Dictionary<int, string>.Enumerator enumerator = paramValues.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    // It stops at the first false result. Entries already applied stay applied,
                    // and exceptions from SetParam propagate unchanged.
                    bool func = SetParam(enumerator.Current.Key, enumerator.Current.Value);
                    if (!func)
                    {
                        return false;
                    }
                }
            }
            else
            {
                // An empty dictionary is rejected. A null dictionary fails on the Count access
                // before reaching this point.
                throw new ScannerInterface.WrongParameterException("Es wurden keine Parameter übergeben!");
            }

			return returnValue;
		}


		public override string GetDriverName()
		{
			return DRIVER_NAME;
		}

		/// <summary>
		/// Lists the COM port names, such as DeviceID values, of working serial ports whose WMI
		/// Description contains DRIVER_NAME.
		/// </summary>
		public override string[] GetPortNames()
		{
			int i;
			string[] val;

			try
			{
                // ConfigManagerErrorCode = 0 limits the query to devices that Windows reports as
                // working without errors.
                ManagementObjectSearcher Searcher = new ManagementObjectSearcher("root\\CIMV2", "SELECT * FROM Win32_SerialPort WHERE ConfigManagerErrorCode = 0");
                ManagementObjectCollection ObjectCollection = Searcher.Get();

				// The array is first sized for every port returned and filled only with matches,
				// which are counted in i.
				val = new string[(ObjectCollection.Count - 1) + 1];
				i = 0;

				foreach (ManagementObject Obj in ObjectCollection)
				{
					if (Conversions.ToString(Obj["Description"]).Contains(GetDriverName()))
					{
						val[Conversions.ToInteger(i)] = Conversions.ToString(Obj["DeviceID"]);
						i = Conversions.ToInteger(i + 1);
					}
				}
				// Shrinks the array to the i matches. For example, three ports with one match give
				// a one-element array, and no match gives an empty array.
				val = (string[])Utils.CopyArray(val, new string[(Conversions.ToInteger(i) - 1) + 1]);
			}
			catch (ManagementException ex)
			{
				ProjectData.SetProjectError(ex);
                // WMI failures are rethrown as PortNotFoundException, with the original exception
                // kept as the inner exception.
                throw new ScannerInterface.PortNotFoundException("Ports konnten nicht ermittelt werden!", ex);
            }

			return val;
		}
	}
}
