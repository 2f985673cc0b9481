/*
 * Writes the rows of a DataTable to a text file and can then start an external program. Callers
 * set the path, file name, append flag and either a separator or a header/body/footer template,
 * and then call SaveData. In plain mode each row becomes a separator-joined line. In template
 * mode, "[col.ColumnName]" placeholders in the three template parts are filled with cell values.
 * DataHelper maps string and int types to OLE DB types, SQL type names and SQL literal delimiters
 * for IDictionaryParser.
 */
using System;
using System.Linq;
using System.Text;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using System.Windows;
using System.Data.OleDb;
using System.IO;
using System.Data.Sql;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DBDictionary;

namespace cDS_Datei
{
    public class cDS_Datei
    {
        private DataTable sDatensatz;
        private string sPfad;
        private string sDateiname;
        /// <summary>
        /// Passed as the append argument of the StreamWriter in SaveData: true adds to an existing
        /// file, false overwrites it.
        /// </summary>
        private bool bSchreibmodus;
        private string sTrennzeichen;
        /// <summary>
        /// Chooses the SaveData branch: true uses the three template parts, false writes a plain
        /// separated list using sTrennzeichen.
        /// </summary>
        private bool bFormatvorlage;
        private string sFormatTop;
        /// <summary>
        /// Template for one output line per row; it may contain "[col.ColumnName]" placeholders and
        /// "[col.row]" for the 1-based row number.
        /// </summary>
        private string sFormatBody;
        private string sFormatBottom;
        private bool bExEnabled;
        private string sExProg;
        private string sExParam;

        private DataHelper dictHelper;

        public DataTable pDatensatz
        {
            get { return sDatensatz; }
            set { sDatensatz = value;}
        }

        public String pPfad
        {
            get { return sPfad; }
            // If the folder is missing, the setter tries to create it, and it throws only if the
            // folder still does not exist afterwards. A path is therefore stored only once it
            // exists on disk.
            set { if (!System.IO.Directory.Exists(value))  System.IO.Directory.CreateDirectory(value);
                  if (System.IO.Directory.Exists(value)) sPfad = value; 
                  else throw new System.ArgumentException("Übergabe an Textdatei:Das Verzeichnis existiert nicht."); }
        }

        public String pDateiname
        {
            get { return sDateiname; }
            set { sDateiname = value; }
        }

        public bool pSchreibmodus
        {
            get { return bSchreibmodus; }
            set { bSchreibmodus = value; }
        }

        public String pTrennzeichen
        {
            get { return sTrennzeichen; }
            set { sTrennzeichen = value; }
        }

        public bool pFormatvorlage
        {
            get { return bFormatvorlage; }
            set { bFormatvorlage = value; }
        }

        public String pFormatTop
        {
            get { return sFormatTop; }
            set { sFormatTop = value; }
        }

        public String pFormatBody
        {
            get { return sFormatBody; }
            set { sFormatBody = value; }
        }

        public String pFormatBottom
        {
            get { return sFormatBottom; }
            set { sFormatBottom = value; }
        }

        public bool pExEnabled
        {
            get { return bExEnabled; }
            set { bExEnabled = value; }
        }

        public String pExProg
        {
            get { return sExProg; }
            set { sExProg = value; }
        }

        public String pExParam
        {
            get { return sExParam; }
            set { sExParam = value; }
        }

        /// <summary>
        /// Exposes the private ErrorMessage field. SaveData resets it to "kein Fehler" on entry and
        /// sets it to the exception text on failure.
        /// </summary>
        public String sLastError
        {
            get { return ErrorMessage; }
            set { ErrorMessage = value; }
        }

        /// <summary>
        /// Defaults are append mode on and template mode off. The separator, path and file name
        /// start unset, so callers must assign them before SaveData.
        /// </summary>
        public cDS_Datei()
        {
            bSchreibmodus = true;
            bFormatvorlage = false;
            dictHelper = new DataHelper();
        }

        public void SaveData()
        {
            // Zu schreibende Daten an bestehende Datei anfügen oder neu erstellen
            StreamWriter fileOut = null ;
            int zeile , spalte ;
            string Satz;

            // The trailing backslash is added first because the path is later joined to the file
            // name by plain concatenation, e.g. "C:\out" + "a.csv" becomes "C:\out\a.csv".
            if (!string.IsNullOrEmpty(sPfad) && !sPfad.EndsWith("\\")) sPfad = sPfad + "\\";
            // This check runs before the try block, so its exception leaves sLastError unchanged.
            if ((string.IsNullOrEmpty(sPfad) | string.IsNullOrEmpty(sDateiname))) throw new System.ArgumentException("Übergabe an Textdatei:Erforderliche Parameter wurden nicht gesetzt");
           
            try
            {
                sLastError = "kein Fehler"; 
                if (!System.IO.Directory.Exists(sPfad)) System.IO.Directory.CreateDirectory(sPfad);
                // The file is opened before the table is checked. A null or empty table therefore
                // still creates an empty file when none exists, and it writes nothing and starts
                // no program.
                fileOut = new StreamWriter(sPfad + sDateiname, bSchreibmodus, Encoding.Default);

                if (sDatensatz != null)
                {
                    if (sDatensatz.Rows.Count > 0)
                    {
                        if (bFormatvorlage)
                        {
                            // Formatvorlage wird benutzt
                            // Kopf schreiben
                            if (!string.IsNullOrEmpty(sFormatTop))
                            {
                                // The header always takes its values from the first row only,
                                // unquoted. For example, "Kunde [col.Name]" with first-row Name
                                // "Meier" gives "Kunde Meier".
                                Satz = sFormatTop;
                                for (spalte = 0; spalte <= checked(sDatensatz.Columns.Count - 1); spalte = checked(spalte + 1))
                                Satz = Satz.Replace("[col." + sDatensatz.Columns[spalte].ColumnName + "]", sDatensatz.Rows[0][spalte].ToString());
                                fileOut.Write(Satz);
                                fileOut.WriteLine();
                            }
                           
                            // Daten schreiben
                            if (!string.IsNullOrEmpty(sFormatBody))
                            {
                                for (zeile = 0; zeile <= checked(sDatensatz.Rows.Count - 1); zeile = checked(zeile + 1))
                                {
                                    Satz = sFormatBody;
                                    for (spalte = 0; spalte <= checked(sDatensatz.Columns.Count - 1); spalte = checked(spalte + 1))
                                    {
                                        bool until = false;
                                        String Zeichenkette = sDatensatz.Rows[zeile][spalte].ToString();
                                        // CSV quoting applies when the lower-cased file name ends
                                        // in "csv". Here in template mode it checks for ';' rather
                                        // than sTrennzeichen. For example, a"b becomes "a""b" and
                                        // x;y becomes "x;y".
                                        if (  sDateiname.ToLower().EndsWith("csv"))
                                        {
                                            if (Zeichenkette.Contains(";")) until = true;
                                            if (Zeichenkette.Contains("\"")) until = true;
                                            Zeichenkette = Zeichenkette.Replace("\"", "\"\"");
                                        }

                                        if (until) Zeichenkette = "\"" + Zeichenkette + "\"";
                                        Satz = Satz.Replace("[col." + sDatensatz.Columns[spalte].ColumnName + "]", Zeichenkette);
                                    }
                                    // Formatvorlagensteuerung 
                                    Satz = Satz.Replace("[col.row]", checked(zeile + 1).ToString());
                                    // "[col.row]" is replaced after all column placeholders. A
                                    // column named "row" would therefore fill that placeholder
                                    // with its cell value instead of the row number.
                                    fileOut.Write(Satz);
                                    fileOut.WriteLine();
                                }
                            }
                            
                            // Fuß schreiben
                            if (!string.IsNullOrEmpty(sFormatBottom))
                            {
                                // The footer also takes its values from the first row, not the
                                // last.
                                Satz = sFormatBottom;
                                for (spalte = 0; spalte <= checked(sDatensatz.Columns.Count - 1); spalte = checked(spalte + 1))
                                    Satz = Satz.Replace("[col." + sDatensatz.Columns[spalte].ColumnName + "]", sDatensatz.Rows[0][spalte].ToString());
                                fileOut.Write(Satz);
                                fileOut.WriteLine();
                            }

                           // Closing here flushes the file before the external program starts, so
                           // that program sees the complete output. The later Close in finally has
                           // no further effect on an already closed writer.
                           fileOut.Close();
                        }
                        else
                        {
                            // Datenliste ohne Formatvorlage schreiben
                            for (zeile = 0; zeile <= checked(sDatensatz.Rows.Count - 1); zeile = checked(zeile + 1))
                            {
                                // alle Spalten schreiben
                                for (spalte = 0; spalte <= checked(sDatensatz.Columns.Count - 1); spalte = checked(spalte + 1))
                                {
                                    // In plain mode, any file gets quotes when a value contains
                                    // the separator. Only ".csv"-style names also double embedded
                                    // quotes. For example, with separator ";", a;b is written as
                                    // "a;b".
                                    Satz = sDatensatz.Rows[zeile][spalte].ToString();

                                    bool until3 = false;
                                    if (Satz.Contains(sTrennzeichen)) until3 = true;
                                    if (sDateiname.ToLower().EndsWith("csv"))
                                    {
                                        if (Satz.Contains("\"")) until3 = true;
                                        Satz = Satz.Replace("\"", "\"\"");
                                    }
                                    if (until3) Satz = "\"" + Satz + "\"";

                                    // The separator goes between columns only, so no trailing
                                    // separator precedes the line break.
                                    if (spalte < checked(sDatensatz.Columns.Count - 1)) Satz = Satz + sTrennzeichen;
                                    fileOut.Write(Satz);
                                }
                                fileOut.WriteLine();
                            }
                            fileOut.Close();
                        }
                           
                        // externes Programm aufrufen
                        if (bExEnabled)
                        {
                           
                            // This inner try handles a failed program start by showing a message
                            // box, so SaveData still completes normally after writing the file.
                            try
                            {
                                Process externProzess = new Process();
                                externProzess.StartInfo.FileName = sExProg;
                                externProzess.StartInfo.Arguments = sExParam;

                                // With UseShellExecute false, sExProg must name an executable
                                // rather than a document to open.
                                externProzess.StartInfo.UseShellExecute = false;
                                externProzess.StartInfo.WindowStyle = ProcessWindowStyle.Normal;
                                externProzess.StartInfo.RedirectStandardOutput = false;
                                externProzess.Start();
                                // SaveData waits at most one second and then returns, even if the
                                // started program keeps running.
                                externProzess.WaitForExit(1000);
                            }
                            catch (Exception ex)
                            {
                                Interaction.MsgBox(ex.Message + "\r\n (" + sExProg + " " + sExParam + ")", MsgBoxStyle.OkOnly, null);
                            }
                        }

                    }
                }

            }
            catch (Exception ex)
            {
                // Every failure inside the try, including I/O errors, is recorded and rethrown as
                // an ArgumentException carrying only the message. The original exception type and
                // stack trace are dropped.
                sLastError = ex.Message;
                throw new System.ArgumentException(sLastError);
               
            }
            finally
            {           
                // Releases the file handle on error paths where the branch-level Close was not
                // reached.
                if (fileOut != null) fileOut.Close();
            }
        }


        private String ErrorMessage;

    }

    public class DataHelper : IDictionaryParser
    {
        public DataHelper() : base()
        {
        }

        /// <summary>
        /// Only string and int are mapped; any other type throws FormatException. getSQLType
        /// follows the same rule.
        /// </summary>
        public OleDbType getOleDBType(System.Type typ)
        {
            if (typ.Equals(typeof(String)))
                return OleDbType.Char;

            if (typ.Equals(typeof(int))) 
                return OleDbType.Integer;

            throw new System.FormatException("Der Datentyp wird nicht unterstützt.");
        }
        /// <summary>
        /// Returns a single quote for string values so they can be wrapped in SQL literals. Every
        /// other type gets an empty delimiter and never throws.
        /// </summary>
        public String getSQLDelimiter(System.Type typ)
        {
            if (typ.Equals(typeof(String)))
                return "'";
            else
                return "";
        }

        /// <summary>
        /// Mirrors getOleDBType: string maps to "CHAR" and int maps to "INT", and the same
        /// unsupported types throw FormatException.
        /// </summary>
        public String getSQLType(System.Type typ)
        {
            if (typ.Equals(typeof(String)))
                return "CHAR";

            if (typ.Equals(typeof(int))) 
                return "INT";

            throw new System.FormatException("Der Datentyp wird nicht unterstützt.");
        }


    }
}
