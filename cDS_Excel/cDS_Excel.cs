using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics;
using Microsoft.VisualBasic;
using DBDictionary;

namespace cDS_Excel
{
    public class cDS_Excel
    {
        /// <summary>
        /// Enthält die zu speichernden Daten im DataTable-Format, das zugehörige Datenschema wird von der Tabelle
        /// extrahiert.
        /// </summary>
        private DataTable sDatensatz;

        /// <summary>
        /// Pfad der Excel-Datei.
        /// </summary>
        private string sPfad;

        /// <summary>
        /// Dateiname der Excel-Datei.
        /// </summary>
        private string sDateiname;

        /// <summary>
        /// Definiert den Öffnungsmodus der Datei. Ist sie nicht vorhanden wird auf jeden Fall im Schreibmodus geöffnet.
        /// </summary>
        private bool blnSchreibmodus;

        /// <summary>
        /// Gibt an, ob die übergebenen Daten bei erfolgreicher Übertragung an Excel gestartet werden sollen.
        /// </summary>
        private bool blnExcelStart;

        /// <summary>
        /// Verbindung zur Excel-Datei.
        /// </summary>
        private OleDbConnection connection;

        /// <summary>
        /// Dictionary-Helferklasse.
        /// </summary>
        private DataHelper dictHelper;

        /// <summary>
        /// Datansatz, der in der Excel-Datei hinterlegt wird.
        /// </summary>
        public DataTable pDatensatz
        {
            get
            {
                return sDatensatz;
            }
            set
            {
                sDatensatz = value;
            }
        }

        /// <summary>
        /// Pfad der Excel-Datei.
        /// </summary>
        public string pPfad
        {
            get
            {
                return sPfad;
            }
            set
            {
                // The directory is created on assignment, so setting the path has a side effect on
                // the file system even if no data is ever saved.
                if (!System.IO.Directory.Exists(value))
                {
                    System.IO.Directory.CreateDirectory(value);
                }

                // Checks again after creation so a directory that still does not exist raises an
                // ArgumentException instead of being stored.
                if (System.IO.Directory.Exists(value))
                {
                    // Path and file name are joined directly, so the path gets its closing
                    // separator here, as the text file sink does.
                    sPfad = value.EndsWith("\\") ? value : value + "\\";
                }
                else
                {
                    throw new ArgumentException("Übergabe an Excel:Das Verzeichnis existiert nicht.");
                }
            }
        }

        /// <summary>
        /// Dateiname der Excel-Datei.
        /// </summary>
        public string pDateiname
        {
            get
            {
                return sDateiname;
            }
            set
            {
                sDateiname = value;
            }
        }

        /// <summary>
        /// Definiert den Öffnungsmodus der Datei. Ist sie nicht vorhanden wird auf jeden Fall im Schreibmodus geöffnet.
        /// </summary>
        public bool pSchreibmodus
        {
            get
            {
                return blnSchreibmodus;
            }
            set
            {
                blnSchreibmodus = value;
            }
        }

        /// <summary>
        /// Gibt an, ob die übergebenen Daten bei erfolgreicher Übertragung an Excel gestartet werden sollen.
        /// </summary>
        public bool pExcelStart
        {
            get
            {
                return blnExcelStart;
            }
            set
            {
                blnExcelStart = value;
            }
        }
        /// <summary>
        /// Sheet name used for both creating and addressing the worksheet; in queries it is written
        /// as "Tabelle1$".
        /// </summary>
        public const string TABLENAME = "Tabelle1";

        public cDS_Excel()
        {
            //Standardwerte
            blnSchreibmodus = true;
            blnExcelStart = true;

            dictHelper = new DataHelper();
        }

        /// <summary>
        /// Speichert die übergebenen Informationen in der Excel-Datei.
        /// </summary>
        public void SaveData()
        {
            // Validates parameters, deletes or creates the file as required and leaves the
            // connection open for the inserts.
            OpenConnection();

            var insert = new System.Text.StringBuilder();
            insert.Append("INSERT INTO [");
            insert.Append(TABLENAME);
            insert.Append("$] (");
            for (int i = 0; i < sDatensatz.Columns.Count; i++)
            {
                // Names are trimmed and dots turned into underscores exactly as in CREATE TABLE,
                // so the INSERT targets the same column names the new sheet received.
                insert.Append("[" + sDatensatz.Columns[i].ColumnName.Trim().Replace(".", "_") + "]");
                insert.Append(", ");
            }

            // Drops the trailing ", " of the last column; with zero columns this would cut into
            // "INSERT INTO [" itself.
            insert.Remove(insert.Length - 2, 2);
            insert.Append(") VALUES (");

            // The column list is the same for every row, so it is built once and copied per
            // record.
            var baseinsert = insert.ToString();
            for (int i = 0; i < sDatensatz.Rows.Count; i++)
            {
                var record = new System.Text.StringBuilder(baseinsert);
                var values = new List<object>();
                for (int j = 0; j < sDatensatz.Columns.Count; j++)
                {
                    // values are passed as parameters
                    record.Append("?");
                    record.Append(", ");
                    values.Add(sDatensatz.Rows[i][j]);
                }

                // Drops the trailing ", " after the last placeholder.
                record.Remove(record.Length - 2, 2);
                record.Append(")");
                var insertCommand = new System.Data.OleDb.OleDbCommand(record.ToString(), connection);
                for (int j = 0; j < values.Count; j++)
                {
                    // The provider binds "?" placeholders by position, not by name, so the
                    // parameters must be added in column order; the names only need to be
                    // distinct.
                    insertCommand.Parameters.AddWithValue("p" + j, values[j]);
                }

                // Each row is sent as its own statement; if one fails, earlier rows stay in the
                // file and the connection is closed before the error goes on, as in OpenConnection.
                try
                {
                    insertCommand.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    connection.Close();
                    throw;
                }
            }

            connection.Close();

            if (blnExcelStart)
            {
                // Path and file name are concatenated directly, so pPfad must end with a directory
                // separator.
                Process.Start(sPfad + sDateiname);
            }
        }

        /// <summary>
        /// Prüft die Parameter der Klasse und öffnet die Verbindung zur Excel-Datei.
        /// </summary>
        private void OpenConnection()
        {
            // Path, file name and data must be set before any file is touched.
            if (string.IsNullOrEmpty(sPfad) | string.IsNullOrEmpty(sDateiname) | sDatensatz == null)
            {
                throw new ArgumentException("Übergabe an Excel:Erforderliche Parameter wurden nicht gesetzt");
            }

            try
            {
                // check if there is already an excel file
                bool newFile = !System.IO.File.Exists(sPfad + sDateiname);
                // An existing file is deleted when pSchreibmodus is false, so false means replace
                // and true means append; a missing file is always created, whatever the mode.
                if (!newFile & !blnSchreibmodus)
                {
                    System.IO.File.Delete(sPfad + sDateiname);
                    newFile = true;
                }

                // build connection string for excel files
                connection = new OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + sPfad + sDateiname + ";Extended Properties=\"Excel 12.0 Xml\"");
                connection.Open();
                if (newFile)
                {
                    // create a new table in the excel file
                    var strb = new System.Text.StringBuilder();
                    strb.Append("CREATE TABLE ");
                    strb.Append(TABLENAME);
                    strb.Append("(");
                    for (int i = 0; i < sDatensatz.Columns.Count; i++)
                    {
                        strb.Append("[" + sDatensatz.Columns[i].ColumnName.Trim().Replace(".", "_") + "]");
                        strb.Append(" ");
                        // Throws FormatException for any type other than string or int, so the
                        // table is never created with an unsupported column type.
                        strb.Append(dictHelper.getSQLType(sDatensatz.Columns[i].DataType));
                        // Only int columns go without a length; every other supported type (only
                        // string in getSQLType) is declared with a length of 250, e.g. "[Name]
                        // CHAR(250)".
                        if (!sDatensatz.Columns[i].DataType.Equals(typeof(int)))
                        {
                            strb.Append("(");
                            strb.Append(250);
                            strb.Append(")");
                        }

                        strb.Append(", ");
                    }

                    // Drops the trailing ", " of the last column definition.
                    strb.Remove(strb.Length - 2, 2);
                    strb.Append(")");
                    var cmd = new System.Data.OleDb.OleDbCommand(strb.ToString(), connection);
                    cmd.ExecuteNonQuery();
                }
                else
                {
                    // check if the columns are equal
                    string[] restrictions = { null, null, TABLENAME + "$", null };
                    // The "$" suffix is how the provider names a worksheet, so this restriction
                    // limits the schema to the columns of TABLENAME.
                    DataTable dt = connection.GetSchema("Columns", restrictions);
                    var headers = getHeaders(ref dt);
                    bool equalSchema = true;
                    for (int i = 0; i < sDatensatz.Columns.Count; i++)
                    {
                        // Each data column must appear among the sheet headers; extra sheet
                        // columns are allowed and column order is not compared.
                        if (Array.IndexOf(headers, sDatensatz.Columns[i].ColumnName.Trim().Replace(".", "_")) == -1) // not found
                        {
                            equalSchema = false;
                            break;
                        }
                    }

                    if (!equalSchema)
                    {
                        throw new System.Data.DataException("Übergabe an Excel:Die übergebenen Datensätze stimmen nicht mit dem Datenschema überein.");
                    }
                }
            }
            catch (Exception)
            {
                // Closes the connection on any failure, including the schema mismatch, before
                // rethrowing so the file is not left locked.
                if (connection != null)
                {
                    connection.Close();
                }

                throw;
            }
        }

        /// <summary>
        /// Gibt die Spaltennamen als String-Array zurück.
        /// </summary>
        /// <param name="data">Ausgelesene Spaltennamen der Exceltabelle</param>
        /// <returns>Überschriften der Spalten.</returns>
        private string[] getHeaders(ref DataTable data)
        {
            var headers = new string[data.Rows.Count];
            int i = 0;
            foreach (DataRow row in data.Rows)
            {
                // Headers are trimmed so they compare with the trimmed data column names.
                headers[i] = row["COLUMN_NAME"].ToString().Trim();
                // Overflow checking guards the counter; it cannot exceed the array length taken
                // from the same row count.
                i = checked(i + 1);
            }

            return headers;
        }
    }

    /// <summary>
    /// Hilfsklasse, welche die injizierte[!] Datenbank-Dictionary verarbeitet.
    /// </summary>
    public class DataHelper : DBDictionary.IDictionaryParser
    {

        /// <summary>
        /// Gibt den OleDB-Datentyp in Abhängigkeit des C#-Datentyps zurück.
        /// </summary>
        /// <param name="typ">.net-Datentyp</param>
        /// <returns>OleDb-Datentyp</returns>
        public OleDbType getOleDBType(Type typ)
        {
            OleDbType result;
            // Only string and int are mapped; any other type raises FormatException.
            if (typ.Equals(typeof(string)))
            {
                result = OleDbType.Char;
            }
            else if (typ.Equals(typeof(int)))
            {
                result = OleDbType.Integer;
            }
            else
            {
                throw new System.FormatException("Der Datentyp wird nicht unterstützt.");
            }

            return result;
        }

        /// <summary>
        /// Gibt den Trennzeichen der Werte einer SQL-Anweisung in Abhängigkeit des C#-Datentypen zurück.
        /// </summary>
        /// <param name="typ">.net-Datentyp</param>
        /// <returns>SQL string-delimiter</returns>
        public string getSQLDelimiter(Type typ)
        {
            string result;
            // Strings are enclosed in single quotes; every other type gets no delimiter.
            if (typ.Equals(typeof(string)))
            {
                result = "'";
            }
            else
            {
                result = "";
            }

            return result;
        }

        /// <summary>
        /// Gibt den SQL-Datentyp in Abhängigkeit des C#-Datentyps zurück.
        /// </summary>
        /// <param name="typ">.net-Datentyp</param>
        /// <returns>SQL-Datentyp</returns>
        public string getSQLType(Type typ)
        {
            string result;
            if (typ.Equals(typeof(string)))
            {
                result = "CHAR";
            }
            else if (typ.Equals(typeof(int)))
            {
                result = "INT";
            }
            else
            {
                throw new System.FormatException("Der Datentyp wird nicht unterstützt.");
            }

            return result;
        }
    }
}
