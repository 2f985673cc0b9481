// A stand-in for the List & Label 23 report engine (combit.ListLabel23), which no registry serves.
// It holds only the members RALMETEC uses (the ListLabel component on fMain, cSender.send_toPrinter).
// It reads no layout: Print checks that the project file (AutoProjectFile) exists, raises
// AutoDefineNewPage once so the caller registers its variables, then writes the variables and the
// bound rows (in the order of the bound view) as plain text to
//   <folder>\<layout name>_<yyyyMMdd_HHmmss_fff>.txt
// where <folder> is the environment variable LISTLABEL_PRINT_DIR, else the layout's own folder.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Text;

namespace combit.ListLabel23
{
    public enum LlLanguage { German, English }
    public enum LlProject { Label = 1, List = 2 }
    public enum LlPrintMode { }
    public enum LlUnits { }
    public enum DataBindingMode { }

    public class ListLabelException : Exception
    {
        public ListLabelException(string message) : base(message) { }
    }

    public class AutoDefineNewPageEventArgs : EventArgs
    {
        public AutoDefineNewPageEventArgs(bool isDesignMode) { IsDesignMode = isDesignMode; }
        public bool IsDesignMode { get; private set; }
    }

    /// <summary>The report variables; a name added again keeps its place and takes the new value.</summary>
    public class VariableCollection
    {
        private readonly List<string> names = new List<string>();
        private readonly Dictionary<string, string> values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public void Add(string name, string value)
        {
            if (!values.ContainsKey(name)) names.Add(name);
            values[name] = value ?? "";
        }

        internal IEnumerable<KeyValuePair<string, string>> Items()
        {
            foreach (string n in names) yield return new KeyValuePair<string, string>(n, values[n]);
        }
    }

    /// <summary>The engine's low-level API; Print runs as one job, so there is no open job to end.</summary>
    public class LlCore
    {
        public int LlPrintEnd(int nPages) { return 0; }
    }

    public class ListLabel : Component
    {
        private object dataSource;
        private string dataMember;

        public ListLabel() { Variables = new VariableCollection(); Core = new LlCore(); }
        public ListLabel(IContainer container) : this() { if (container != null) container.Add(this); }

        public event EventHandler<AutoDefineNewPageEventArgs> AutoDefineNewPage;

        public VariableCollection Variables { get; private set; }
        public LlCore Core { get; private set; }
        public LlLanguage Language { get; set; }

        // Designer settings of fMain; they change nothing in the text output.
        public Stream AutoPrinterSettingsStream { get; set; }
        public Stream AutoProjectStream { get; set; }
        public DataBindingMode DataBindingMode { get; set; }
        public bool DrilldownAvailable { get; set; }
        public int EMFResolution { get; set; }
        public object FileRepository { get; set; }
        public string LicensingInfo { get; set; }
        public char LockNextChar { get; set; }
        public int MaxRTFVersion { get; set; }
        public char PhantomSpace { get; set; }
        public object PreviewControl { get; set; }
        public LlUnits Unit { get; set; }
        public bool UseHardwareCopiesForLabels { get; set; }
        public bool UseTableSchemaForDesignMode { get; set; }

        public string AutoProjectFile { get; set; }
        public LlProject AutoProjectType { get; set; }
        public bool AutoShowSelectFile { get; set; }
        public LlPrintMode AutoDestination { get; set; }
        public bool AutoShowPrintOptions { get; set; }

        /// <summary>Binds a DataView, DataTable or DataSet (dataMember names its table).</summary>
        public void SetDataBinding(object dataSource, string dataMember)
        {
            this.dataSource = dataSource;
            this.dataMember = dataMember;
        }

        public void Print() { Print(""); }

        /// <summary>Prints the bound rows to a text file.</summary>
        public void Print(string printerName)
        {
            // The program builds Windows paths; off Windows the backslashes become separators.
            string project = (AutoProjectFile ?? "").Replace('\\', Path.DirectorySeparatorChar);
            if (project == "" || !File.Exists(project))
                throw new ListLabelException("Projektdatei nicht gefunden: " + AutoProjectFile);
            DataView view = GetView();
            if (view == null) throw new ListLabelException("Keine Datenquelle gebunden.");

            EventHandler<AutoDefineNewPageEventArgs> handler = AutoDefineNewPage;
            if (handler != null) handler(this, new AutoDefineNewPageEventArgs(false));

            var sb = new StringBuilder();
            sb.AppendLine("Projekt: " + AutoProjectFile);
            sb.AppendLine("Projekttyp: " + AutoProjectType);
            sb.AppendLine("Drucker: " + (string.IsNullOrEmpty(printerName) ? "(Standard)" : printerName));
            sb.AppendLine("Sprache: " + Language);
            sb.AppendLine();
            sb.AppendLine("[Variablen]");
            foreach (var v in Variables.Items()) sb.AppendLine(v.Key + "=" + v.Value);
            sb.AppendLine();
            sb.AppendLine("[" + (string.IsNullOrEmpty(dataMember) ? view.Table.TableName : dataMember) + "]");
            var cells = new List<string>();
            foreach (DataColumn c in view.Table.Columns) cells.Add(c.ColumnName);
            sb.AppendLine(string.Join("\t", cells));
            foreach (DataRowView r in view)
            {
                cells.Clear();
                foreach (DataColumn c in view.Table.Columns) cells.Add(Convert.ToString(r[c.ColumnName], CultureInfo.CurrentCulture));
                sb.AppendLine(string.Join("\t", cells));
            }

            string dir = Environment.GetEnvironmentVariable("LISTLABEL_PRINT_DIR");
            if (string.IsNullOrEmpty(dir)) dir = Path.GetDirectoryName(Path.GetFullPath(project));
            Directory.CreateDirectory(dir);
            string file = Path.Combine(dir, Path.GetFileNameWithoutExtension(project) + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff", CultureInfo.InvariantCulture) + ".txt");
            File.WriteAllText(file, sb.ToString(), Encoding.UTF8);
        }

        private DataView GetView()
        {
            if (dataSource is DataView) return (DataView)dataSource;
            if (dataSource is DataTable) return ((DataTable)dataSource).DefaultView;
            var ds = dataSource as DataSet;
            if (ds != null && ds.Tables.Count > 0)
                return (!string.IsNullOrEmpty(dataMember) && ds.Tables.Contains(dataMember) ? ds.Tables[dataMember] : ds.Tables[0]).DefaultView;
            return null;
        }
    }
}
