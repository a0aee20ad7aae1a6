// Stands in for the FastReport report engine (WinForms edition) as the program calls it:
//   r.Load(file.frx); r.Dictionary.Connections(i).ConnectionString = ...;
//   CType(r.GetDataSource("X"), TableDataSource).SelectCommand = sql (+ .Parameters);
//   CType(r.FindObject("mmX"), TextObject).Text / .Visible = ...; r.SetParameterValue("P", v);
//   CType(r.Pages(0), ReportPage).Watermark = New Watermark With {...}; r.PrintSettings.ShowDialog/Copies/CopyNames;
//   r.Prepare(); r.Show(); r.Print(); r.Export(exporter, file); r.SavePrepared(file); r.Design(); r.Clear(); r.Dispose();
//   Config.PreviewSettings.Buttons; EnvironmentSettings.ReportSettings.ShowProgress.
// It is a plain renderer: it lays the report out as rows of text, shows them in a preview window (pages drawn
// with System.Drawing), prints them through PrintDocument and exports them as a real PDF (iTextSharp), image or e-mail.
//
// The .frx it reads (XML; element and attribute names are case-sensitive, unknown ones are ignored):
//   <Report>
//     <Dictionary>
//       <MsSqlDataConnection Name="Connection" ConnectionString="...">   (any element named *Connection)
//         <TableDataSource Name="DOC_CB" Alias="..." SelectCommand="SELECT ... WHERE Codigo = @Codigo" TableName="...">
//           <CommandParameter Name="@Codigo" DataType="22|NVarChar" Expression="[ParamName]" DefaultValue="..."/>
//         </TableDataSource>
//       </MsSqlDataConnection>
//       <TableDataSource Name="Linhas"/>            (outside a connection: uses the first connection, if any)
//       <Relation ParentDataSource="DOC_CB" ChildDataSource="DOC_LN" ParentColumns="Codigo_Auto" ChildColumns="Codigo"/>
//       <Parameter Name="ParamYear" Expression="2024"/>
//     </Dictionary>
//     <ReportPage Name="Page1">                     (each ReportPage starts a new page)
//       <ReportTitleBand Name="..."> <TextObject Name="mmTitulo" Text="Title [ParamYear]" Font="Arial, 12pt, style=Bold"/> </ReportTitleBand>
//       <DataBand Name="Data1" DataSource="DOC_LN">  (one output row per data row; without TextObjects: all columns)
//         <DataHeaderBand> <TextObject Text="Descrição"/> <TextObject Text="Qtd."/> </DataHeaderBand>
//         <TextObject Name="t1" Text="[DOC_LN.Descricao]" Width="300"/> <TextObject Text="[DOC_LN.Quantidade]" Width="80"/>
//         <DataBand DataSource="..."/>              (nested: rows of the child source related to the current row)
//         <DataFooterBand> ... </DataFooterBand>
//       </DataBand>
//       <PageFooterBand> <TextObject Text="[Date] [Page#]/[TotalPages#] [CopyName#]"/> </PageFooterBand>
//     </ReportPage>
//   </Report>
// The ReportPage and every band (any element holding TextObjects) give one row whose cells are its visible TextObjects, side by
// side (ordered by Left, sized by Width when given). In Text, [Source.Column] is the column of the current row
// of that source (outside its DataBand, its first row), [Name] a report parameter, and [Date], [Page#],
// [TotalPages#], [CopyName#] the usual system values; anything else gives "". A report with no DataBand lists
// its parameters and then every data source (header and rows) after its pages. At Prepare each data source
// runs its SelectCommand (or SELECT * FROM TableName) on its connection with System.Data.SqlClient, with its
// CommandParameters (Value set by the code, else the Expression's report parameter, else DefaultValue).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using FastReport.Data;
using FastReport.Export;

namespace FastReport
{
    public class Report : Component
    {
        private XElement root;
        private readonly Dictionary<XElement, TextObject> objects = new Dictionary<XElement, TextObject>();
        private readonly Dictionary<string, DataTable> loaded = new Dictionary<string, DataTable>(StringComparer.OrdinalIgnoreCase);
        internal PreparedReport Prepared;

        public Report() { Clear(); }

        public DataDictionary Dictionary { get; private set; }
        public PageCollection Pages { get; private set; }
        public PrintSettings PrintSettings { get; private set; }
        public bool SmoothGraphics { get; set; }
        /// <summary>The .frx file last loaded.</summary>
        public string FileName { get; private set; }

        public void Clear()
        {
            root = new XElement("Report");
            objects.Clear();
            Dictionary = new DataDictionary();
            Pages = new PageCollection();
            PrintSettings = new PrintSettings();
            Prepared = null;
        }

        /// <summary>Reads a report layout (.frx); a missing file throws FileNotFoundException.</summary>
        public void Load(string fileName)
        {
            // The full path lets Mono's MONO_IOMAP map the program's backslash paths.
            var path = Path.GetFullPath(fileName);
            if (!File.Exists(path)) throw new FileNotFoundException("Could not find file '" + fileName + "'.", fileName);
            XDocument doc;
            using (var stream = File.OpenRead(path)) doc = XDocument.Load(stream);
            if (doc.Root == null || doc.Root.Name.LocalName != "Report") throw new FormatException(fileName + " is not a report file.");
            Clear();
            FileName = fileName;
            root = doc.Root;
            var dict = root.Element("Dictionary") ?? new XElement("Dictionary");
            foreach (var c in dict.Descendants().Where(e => e.Name.LocalName.EndsWith("Connection")))
                Dictionary.Connections.Add(new DataConnectionBase { ConnectionString = Attr(c, "ConnectionString"), Element = c });
            foreach (var s in dict.Descendants("TableDataSource"))
            {
                var ds = new TableDataSource { Name = Attr(s, "Name"), Alias = (string)s.Attribute("Alias"), SelectCommand = Attr(s, "SelectCommand"), TableName = Attr(s, "TableName") };
                ds.Connection = Dictionary.Connections.FirstOrDefault(c => s.Ancestors().Contains(c.Element));
                foreach (var p in s.Elements("CommandParameter"))
                    ds.Parameters.Add(new CommandParameter { Name = Attr(p, "Name"), DataType = ParseType(Attr(p, "DataType")), Expression = Attr(p, "Expression"), DefaultValue = (string)p.Attribute("DefaultValue") });
                Dictionary.Sources.Add(ds);
            }
            foreach (var r in dict.Descendants("Relation")) Dictionary.Relations.Add(r);
            foreach (var p in dict.Descendants("Parameter"))
                Dictionary.Parameters[Attr(p, "Name")] = p.Attribute("Expression") == null ? null : Attr(p, "Expression").Trim('"');
            foreach (var t in root.Descendants("TextObject"))
                objects[t] = new TextObject { Name = Attr(t, "Name"), Text = Attr(t, "Text"), Visible = !Attr(t, "Visible").Equals("false", StringComparison.OrdinalIgnoreCase) };
            foreach (var p in root.Elements("ReportPage")) Pages.Add(new ReportPage { Name = Attr(p, "Name"), Element = p });
        }

        /// <summary>The TextObject (or ReportPage) with that name, or Nothing.</summary>
        public object FindObject(string name)
        {
            object found = objects.Values.FirstOrDefault(o => o.Name == name);
            return found ?? Pages.FirstOrDefault(p => p.Name == name);
        }

        /// <summary>The data source with that name (or alias), or Nothing.</summary>
        public TableDataSource GetDataSource(string alias)
        {
            return Dictionary.Sources.FirstOrDefault(s => string.Equals(s.Alias, alias, StringComparison.OrdinalIgnoreCase))
                ?? Dictionary.Sources.FirstOrDefault(s => string.Equals(s.Name, alias, StringComparison.OrdinalIgnoreCase));
        }

        public void SetParameterValue(string complexName, object value) { Dictionary.Parameters[complexName] = value; }

        // ---- preparing: data, bands and texts into rows of text ----

        public bool Prepare()
        {
            loaded.Clear();
            var copyName = PrintSettings.CopyNames != null && PrintSettings.CopyNames.Length > 0 ? PrintSettings.CopyNames[0] : "";
            var result = new PreparedReport { Name = Path.GetFileNameWithoutExtension(FileName ?? "Report") };
            foreach (var page in Pages)
            {
                var pp = new PreparedPage { Watermark = page.Watermark };
                OwnRow(page.Element, new Dictionary<TableDataSource, DataRow>(), pp.Rows, copyName);
                RenderChildren(page.Element, new Dictionary<TableDataSource, DataRow>(), pp.Rows, copyName);
                result.Pages.Add(pp);
            }
            if (!root.Descendants("DataBand").Any())
            {
                if (result.Pages.Count == 0) result.Pages.Add(new PreparedPage());
                var rows = result.Pages[result.Pages.Count - 1].Rows;
                foreach (var p in Dictionary.Parameters) rows.Add(new Row(p.Key + ": " + Show(p.Value)));
                foreach (var ds in Dictionary.Sources)
                {
                    var table = Table(ds);
                    if (table.Columns.Count == 0) continue;
                    rows.Add(new Row(string.IsNullOrEmpty(ds.Alias) ? ds.Name : ds.Alias) { Bold = true, Size = 10 });
                    AutoRows(table, table.Rows.Cast<DataRow>(), rows);
                }
            }
            for (int i = 0; i < result.Pages.Count; i++)
                foreach (var row in result.Pages[i].Rows)
                    for (int c = 0; c < row.Cells.Length; c++)
                        row.Cells[c] = row.Cells[c].Replace("\u0001P", (i + 1).ToString()).Replace("\u0001T", result.Pages.Count.ToString());
            Prepared = result;
            return true;
        }

        private void RenderChildren(XElement container, Dictionary<TableDataSource, DataRow> current, List<Row> rows, string copyName)
        {
            foreach (var band in container.Elements())
            {
                string kind = band.Name.LocalName;
                if (kind == "TextObject" || kind == "DataHeaderBand" || kind == "DataFooterBand" || Attr(band, "Visible").Equals("false", StringComparison.OrdinalIgnoreCase)) continue;
                if (kind == "DataBand") RenderData(band, current, rows, copyName);
                else { OwnRow(band, current, rows, copyName); RenderChildren(band, current, rows, copyName); }
            }
        }

        private void RenderData(XElement band, Dictionary<TableDataSource, DataRow> current, List<Row> rows, string copyName)
        {
            var ds = GetDataSource(Attr(band, "DataSource"));
            var table = ds == null ? new DataTable() : Table(ds);
            var dataRows = table.Rows.Cast<DataRow>().Where(r => Related(ds, r, current)).ToList();
            foreach (var h in band.Elements("DataHeaderBand")) { OwnRow(h, current, rows, copyName); RenderChildren(h, current, rows, copyName); }
            if (!band.Elements("TextObject").Any() && !band.Elements("DataBand").Any()) AutoRows(table, dataRows, rows);
            else foreach (var r in dataRows)
            {
                var inner = new Dictionary<TableDataSource, DataRow>(current);
                inner[ds] = r;
                OwnRow(band, inner, rows, copyName);
                RenderChildren(band, inner, rows, copyName);
            }
            foreach (var f in band.Elements("DataFooterBand")) { OwnRow(f, current, rows, copyName); RenderChildren(f, current, rows, copyName); }
        }

        private bool Related(TableDataSource child, DataRow row, Dictionary<TableDataSource, DataRow> current)
        {
            foreach (var rel in Dictionary.Relations)
            {
                var parent = GetDataSource(Attr(rel, "ParentDataSource"));
                if (parent == null || !current.ContainsKey(parent) || GetDataSource(Attr(rel, "ChildDataSource")) != child) continue;
                var pc = Attr(rel, "ParentColumns").Split(new[] { '\r', '\n', ',', ';' }, StringSplitOptions.RemoveEmptyEntries);
                var cc = Attr(rel, "ChildColumns").Split(new[] { '\r', '\n', ',', ';' }, StringSplitOptions.RemoveEmptyEntries);
                for (int i = 0; i < Math.Min(pc.Length, cc.Length); i++)
                    if (Show(current[parent][pc[i].Trim()]) != Show(row[cc[i].Trim()])) return false;
            }
            return true;
        }

        private static void AutoRows(DataTable table, IEnumerable<DataRow> dataRows, List<Row> rows)
        {
            rows.Add(new Row(table.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray()) { Bold = true, Header = true });
            foreach (var r in dataRows) rows.Add(new Row(r.ItemArray.Select(Show).ToArray()));
        }

        private void OwnRow(XElement band, Dictionary<TableDataSource, DataRow> current, List<Row> rows, string copyName)
        {
            var texts = band.Elements("TextObject").Select(e => new { e, o = objects[e] }).Where(x => x.o.Visible).ToList();
            if (texts.Count == 0) return;
            if (texts.All(x => x.e.Attribute("Left") != null)) texts = texts.OrderBy(x => Num(Attr(x.e, "Left"))).ToList();
            var row = new Row(texts.Select(x => Eval(x.o.Text ?? "", current, copyName)).ToArray());
            if (texts.All(x => Num(Attr(x.e, "Width")) > 0)) row.Weights = texts.Select(x => Num(Attr(x.e, "Width"))).ToArray();
            float size = 0;
            foreach (var x in texts)
            {
                var font = Attr(x.e, "Font");
                if (font.Contains("Bold")) row.Bold = true;
                var m = Regex.Match(font, @"([\d.]+)pt");
                if (m.Success) size = Math.Max(size, Num(m.Groups[1].Value));
            }
            if (size > 0) row.Size = size;
            rows.Add(row);
        }

        private string Eval(string text, Dictionary<TableDataSource, DataRow> current, string copyName)
        {
            return Regex.Replace(text, @"\[([^\[\]]+)\]", m =>
            {
                var name = m.Groups[1].Value.Trim();
                object value;
                if (Dictionary.Parameters.TryGetValue(name, out value)) return Show(value);
                switch (name)
                {
                    case "Date": return DateTime.Now.ToString(CultureInfo.CurrentCulture);
                    case "Page#": return "\u0001P";
                    case "TotalPages#": return "\u0001T";
                    case "CopyName#": return copyName;
                }
                int dot = name.IndexOf('.');
                var ds = dot > 0 ? GetDataSource(name.Substring(0, dot)) : null;
                if (ds == null) return "";
                DataRow row;
                if (!current.TryGetValue(ds, out row))
                {
                    var table = Table(ds);
                    row = table.Rows.Count > 0 ? table.Rows[0] : null;
                }
                var column = name.Substring(dot + 1);
                return row != null && row.Table.Columns.Contains(column) ? Show(row[column]) : "";
            });
        }

        /// <summary>The rows of a data source: the registered table, else its query run once per Prepare.</summary>
        private DataTable Table(TableDataSource ds)
        {
            DataTable table;
            if (loaded.TryGetValue(ds.Name ?? "", out table)) return table;
            table = new DataTable(ds.Name);
            var sql = !string.IsNullOrEmpty(ds.SelectCommand) ? ds.SelectCommand
                : !string.IsNullOrEmpty(ds.TableName) ? "SELECT * FROM [" + ds.TableName + "]" : null;
            var connection = ds.Connection ?? Dictionary.Connections.FirstOrDefault();
            if (sql != null && connection != null && !string.IsNullOrEmpty(connection.ConnectionString))
            {
                using (var cn = new System.Data.SqlClient.SqlConnection(connection.ConnectionString))
                using (var cmd = new System.Data.SqlClient.SqlCommand(sql, cn))
                {
                    foreach (var p in ds.Parameters)
                    {
                        object value = p.Value;
                        object param;
                        var m = Regex.Match(p.Expression ?? "", @"^\[(.+)\]$");
                        if (value == null && m.Success && Dictionary.Parameters.TryGetValue(m.Groups[1].Value, out param)) value = param;
                        if (value == null) value = p.DefaultValue;
                        cmd.Parameters.Add(new System.Data.SqlClient.SqlParameter(p.Name.StartsWith("@") ? p.Name : "@" + p.Name, (SqlDbType)p.DataType) { Value = value ?? DBNull.Value });
                    }
                    new System.Data.SqlClient.SqlDataAdapter(cmd).Fill(table);
                }
            }
            loaded[ds.Name ?? ""] = table;
            return table;
        }

        internal static string Show(object value)
        {
            if (value == null || value is DBNull || value is byte[]) return "";
            if (value is DateTime) { var d = (DateTime)value; return d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString(); }
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        private static int ParseType(string s)
        {
            int n;
            SqlDbType t;
            return int.TryParse(s, out n) ? n : Enum.TryParse(s, true, out t) ? (int)t : (int)SqlDbType.NVarChar;
        }

        private static float Num(string s)
        {
            float f;
            return float.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out f) ? f : 0;
        }

        internal static string Attr(XElement e, string name) { var a = e.Attribute(name); return a == null ? "" : a.Value; }

        private PreparedReport Ready() { if (Prepared == null) Prepare(); return Prepared; }

        // ---- output ----

        /// <summary>Shows the prepared report in a modal preview window.</summary>
        public void Show()
        {
            var prepared = Ready();
            using (var form = new Preview.PreviewForm(prepared)) form.ShowDialog();
        }

        public void Print() { Ready().Print(PrintSettings); }

        public void Export(ExportBase export, string fileName) { export.Export(this, fileName); }

        internal void Export(ExportBase export, Stream stream) { export.Export(Ready(), stream); }

        public void SavePrepared(string fileName) { Ready().Save(fileName); }

        /// <summary>Opens the report layout (.frx) in a plain XML editor; saving writes the file and reloads it.</summary>
        public void Design() { Preview.DesignForm.Edit(this, root); }
    }

    /// <summary>What Report.Dictionary holds: connections, data sources, relations and parameters.</summary>
    public class DataDictionary
    {
        public ConnectionCollection Connections { get; } = new ConnectionCollection();
        internal List<TableDataSource> Sources = new List<TableDataSource>();
        internal List<XElement> Relations = new List<XElement>();
        internal Dictionary<string, object> Parameters = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
    }

    public class PageCollection : List<ReportPage>
    {
        internal PageCollection() { }
    }

    public class ReportPage
    {
        public string Name { get; set; }
        public Watermark Watermark { get; set; } = new Watermark();
        internal XElement Element = new XElement("ReportPage");
    }

    public class TextObject
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public bool Visible { get; set; } = true;
    }

    public enum WatermarkTextRotation { Horizontal, ForwardDiagonal }
    public enum WatermarkImageSize { Normal, Stretch }

    public class Watermark
    {
        public bool Enabled { get; set; }
        public string Text { get; set; } = "";
        public Image Image { get; set; }
        public WatermarkTextRotation TextRotation { get; set; } = WatermarkTextRotation.ForwardDiagonal;
        public WatermarkImageSize ImageSize { get; set; } = WatermarkImageSize.Stretch;
    }

    public class PrintSettings
    {
        public bool ShowDialog { get; set; } = true;
        public int Copies { get; set; } = 1;
        public string[] CopyNames { get; set; } = new string[0];
    }

    [Flags]
    public enum PreviewButtons
    {
        None = 0, Print = 1, Open = 2, Save = 4, Email = 8, Find = 16, Zoom = 32, Outline = 64, PageSetup = 128,
        Edit = 256, Watermark = 512, Navigator = 1024, Close = 2048, Design = 4096, All = 8191
    }

    public class PreviewSettings
    {
        public PreviewButtons Buttons { get; set; } = PreviewButtons.All;
    }

    public class ReportSettings
    {
        public bool ShowProgress { get; set; } = true;
    }

    public class EnvironmentSettings : Component
    {
        public ReportSettings ReportSettings { get; } = new ReportSettings();
    }
}

namespace FastReport.Utils
{
    public enum UIStyle { Office2007Black }

    public static class Config
    {
        /// <summary>Process-wide preview settings (which toolbar buttons the preview shows).</summary>
        public static PreviewSettings PreviewSettings { get; } = new PreviewSettings();
    }
}
