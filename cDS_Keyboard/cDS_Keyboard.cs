using System.Data;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace cDS_Keyboard
{
    /// <summary>
    /// Keyboard sink (DS_KEYBOARD): types the scanned rows into another application's window.
    /// </summary>
    public class cDS_Keyboard
    {
        /// <summary>
        /// For each row of dt: fills sendString's [col.NAME] and [col.row] from that row, brings the
        /// window whose title is application to the front, types the text into it and then does the
        /// action: NONE, ENTER, or WAIT waitSec seconds. sendString holds the profile's entries
        /// joined by "|" (SendKeys notation, e.g. {TAB}); the "|" itself is not typed.
        /// </summary>
        public void save(DataTable dt, string application, string sendString, string action, double waitSec)
        {
            string template = sendString.Replace("|", "");
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                string text = template;
                foreach (DataColumn col in dt.Columns)
                {
                    // A value is typed as it is: SendKeys' own signs (+ ^ % ~ ( ) { } [ ]) are braced.
                    string value = Regex.Replace(dt.Rows[i][col].ToString(), @"[+^%~(){}\[\]]", "{$0}");
                    text = text.Replace("[col." + col.ColumnName + "]", value);
                }
                text = text.Replace("[col.row]", (i + 1).ToString());

                Interaction.AppActivate(application);
                SendKeys.SendWait(text);
                switch (action)
                {
                    case "ENTER":
                        SendKeys.SendWait("{ENTER}");
                        break;
                    case "WAIT":
                        Thread.Sleep((int)(waitSec * 1000));
                        break;
                }
            }
        }
    }
}
