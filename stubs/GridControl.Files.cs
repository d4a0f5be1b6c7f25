// Plain stand-in for the grid control: files (its own .cel format, XML, HTML, Excel).
// A path of "" asks for one with the matching file dialog; cancel or any failure returns false.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Reflection;
    using System.Text;
    using System.Windows.Forms;
    using System.Xml.Linq;
    using FlexCell;
    using NPOI.HSSF.UserModel;
    using NPOI.SS.UserModel;
    using NPOI.SS.Util;

    public partial class GridControl
    {
        private static readonly string[] ColourFields = { "backColor1", "backColor2", "backColorBkg", "backColorFixed", "backColorFixedSel", "backColorScrollBar", "cellBorderColor", "gridColor" };

        /// <summary>
        /// Saves the whole sheet as the stand-in's own XML: the grid colours, default font, page
        /// setup, columns, rows with their cells, merges, charts and the image files by key.
        /// </summary>
        public bool SaveFile(string strFileName)
        {
            return Run(strFileName, () => new SaveFileDialog { DefaultExt = "cel" }, "Grid files (*.cel)|*.cel", path =>
            {
                XElement sheet = new XElement("Sheet");
                foreach (string name in ColourFields) sheet.SetAttributeValue(name, typeof(GridControl).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(this));
                sheet.Add(Fields("DefaultFont", defaultFont), Fields("PageSetup", pageSetup));
                foreach (ColumnData c in cols) sheet.Add(Fields("Column", c));
                foreach (RowData r in rows) sheet.Add(Fields("Row", r, r.Cells.Select(c => Fields("Cell", c))));
                foreach (Block b in merges) sheet.Add(Fields("Merge", b));
                foreach (KeyValuePair<long, ChartData> pair in charts)
                    sheet.Add(Fields("Chart", pair.Value, new XAttribute("Row", pair.Key >> 32), new XAttribute("Col", pair.Key & 0xFFFFFFFF)));
                foreach (KeyValuePair<string, string> pair in imageFiles) sheet.Add(new XElement("Image", new XAttribute("Key", pair.Key), new XAttribute("Path", pair.Value)));
                sheet.Save(path);
            });
        }

        /// <summary>Opens a sheet saved by SaveFile; the sheet changes only when the whole file reads.</summary>
        public bool OpenFile(string strFileName)
        {
            return Run(strFileName, () => new OpenFileDialog(), "Grid files (*.cel)|*.cel", path =>
            {
                XElement sheet = XDocument.Load(path, LoadOptions.PreserveWhitespace).Root;
                List<ColumnData> newCols = sheet.Elements("Column").Select(e => (ColumnData)Read(new ColumnData(), e)).ToList();
                List<RowData> newRows = sheet.Elements("Row").Select(e =>
                {
                    RowData r = (RowData)Read(new RowData(), e);
                    r.Cells = e.Elements("Cell").Select(c => (CellData)Read(new CellData(), c)).ToList();
                    return r;
                }).ToList();
                if (sheet.Name != "Sheet" || newCols.Count == 0 || newRows.Count == 0) throw new InvalidDataException(path);
                Dictionary<long, ChartData> newCharts = sheet.Elements("Chart").ToDictionary(e => Key((int)e.Attribute("Row"), (int)e.Attribute("Col")), e => (ChartData)Read(new ChartData(), e));
                List<Block> newMerges = sheet.Elements("Merge").Select(e => (Block)Read(new Block(), e)).ToList();
                FontData newFont = (FontData)Read(new FontData(), sheet.Element("DefaultFont") ?? new XElement("DefaultFont"));
                PageSetupData newPageSetup = (PageSetupData)Read(new PageSetupData(), sheet.Element("PageSetup") ?? new XElement("PageSetup"));
                Dictionary<FieldInfo, uint> colours = ColourFields.Where(name => sheet.Attribute(name) != null)
                    .ToDictionary(name => typeof(GridControl).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic), name => (uint)sheet.Attribute(name));
                foreach (KeyValuePair<FieldInfo, uint> pair in colours) pair.Key.SetValue(this, pair.Value);
                defaultFont = newFont;
                pageSetup = newPageSetup;
                cols = newCols;
                rows = newRows;
                merges = newMerges;
                charts = newCharts;
                images.Clear();
                imageFiles.Clear();
                foreach (XElement e in sheet.Elements("Image"))
                {
                    // A picture that is gone no longer shows; the rest of the sheet still opens.
                    try { new ImagesObject(this).Add((string)e.Attribute("Path"), (string)e.Attribute("Key")); }
                    catch (Exception) { }
                }
                activeRow = activeCol = topRow = leftCol = 1;
                selection = new Block(1, 1, 1, 1);
                Resize(newRows.Count, newCols.Count);
            });
        }

        /// <summary>Writes the cells below the fixed row and right of the fixed column as an HTML table.</summary>
        public bool ExportToHTML(string Filename)
        {
            return Run(Filename, () => new SaveFileDialog { DefaultExt = "htm" }, "HTML files (*.htm;*.html)|*.htm;*.html", path =>
            {
                StringBuilder html = new StringBuilder("<html>\r\n<head><meta charset=\"utf-8\"></head>\r\n<body>\r\n<table border=\"1\" cellspacing=\"0\">\r\n");
                for (int r = 1; r < rows.Count; r++)
                {
                    html.Append("<tr>");
                    for (int c = 1; c < cols.Count; c++)
                    {
                        Block b = MergeAt(r, c) ?? new Block(r, c, r, c);
                        int top = Math.Max(b.Row1, 1), left = Math.Max(b.Col1, 1);
                        if (r != top || c != left) continue;
                        html.Append("<td");
                        if (b.Col2 > left) html.Append(" colspan=\"" + (b.Col2 - left + 1) + "\"");
                        if (b.Row2 > top) html.Append(" rowspan=\"" + (b.Row2 - top + 1) + "\"");
                        string text = WebUtility.HtmlEncode(CellAt(r, c).Text).Replace("\r\n", "\n").Replace("\n", "<br>");
                        html.Append(">" + (text.Length == 0 ? "&nbsp;" : text) + "</td>");
                    }
                    html.Append("</tr>\r\n");
                }
                File.WriteAllText(path, html.Append("</table>\r\n</body>\r\n</html>\r\n").ToString(), new UTF8Encoding(false));
            });
        }

        /// <summary>A plain XML of the rows, columns and cell texts: &lt;Grid Rows Cols&gt; with a &lt;Cell Row Col&gt; per text.</summary>
        public bool ExportToXML(string Filename)
        {
            return Run(Filename, () => new SaveFileDialog { DefaultExt = "xml" }, "XML files (*.xml)|*.xml", path =>
            {
                XElement grid = new XElement("Grid", new XAttribute("Rows", rows.Count), new XAttribute("Cols", cols.Count));
                for (int r = 0; r < rows.Count; r++)
                    for (int c = 0; c < cols.Count; c++)
                        if (CellAt(r, c).Text.Length > 0) grid.Add(new XElement("Cell", new XAttribute("Row", r), new XAttribute("Col", c), CellAt(r, c).Text));
                grid.Save(path);
            });
        }

        /// <summary>Writes the cells to an .xls sheet, the fixed row and column only when asked.</summary>
        public bool ExportToExcel(string Filename, bool ExportFixedRow, bool ExportFixedCol)
        {
            return Run(Filename, () => new SaveFileDialog { DefaultExt = "xls" }, "Excel files (*.xls)|*.xls", path =>
            {
                int r0 = ExportFixedRow ? 0 : 1, c0 = ExportFixedCol ? 0 : 1;
                HSSFWorkbook book = new HSSFWorkbook();
                ISheet sheet = book.CreateSheet("Sheet1");
                for (int c = c0; c < cols.Count; c++) sheet.SetColumnWidth(c - c0, Math.Min(255 * 256, cols[c].Width * 256 / 7));
                for (int r = r0; r < rows.Count; r++)
                {
                    IRow row = sheet.CreateRow(r - r0);
                    row.HeightInPoints = rows[r].Height * 0.75f;
                    for (int c = c0; c < cols.Count; c++)
                        if (CellAt(r, c).Text.Length > 0) row.CreateCell(c - c0).SetCellValue(CellAt(r, c).Text);
                }
                foreach (Block b in merges)
                {
                    Block m = new Block(Math.Max(b.Row1, r0) - r0, Math.Max(b.Col1, c0) - c0, b.Row2 - r0, b.Col2 - c0);
                    if (b.Row2 >= r0 && b.Col2 >= c0 && (m.Row1 != m.Row2 || m.Col1 != m.Col2))
                        sheet.AddMergedRegion(new CellRangeAddress(m.Row1, m.Row2, m.Col1, m.Col2));
                }
                using (FileStream stream = File.Create(path)) book.Write(stream);
            });
        }

        /// <summary>Rebuilds the rows, columns and texts from ExportToXML's plain XML.</summary>
        public bool LoadFromXML(string strFileName)
        {
            return Run(strFileName, () => new OpenFileDialog(), "XML files (*.xml)|*.xml", path =>
            {
                XElement grid = XDocument.Load(path, LoadOptions.PreserveWhitespace).Root;
                int rowCount = (int)grid.Attribute("Rows"), colCount = (int)grid.Attribute("Cols");
                if (grid.Name != "Grid" || rowCount < 1 || colCount < 1) throw new InvalidDataException(path);
                var texts = grid.Elements("Cell").Select(e => new { Row = (int)e.Attribute("Row"), Col = (int)e.Attribute("Col"), Text = e.Value }).ToList();
                cols = Enumerable.Range(0, colCount).Select(i => new ColumnData()).ToList();
                rows = new List<RowData>();
                for (int r = 0; r < rowCount; r++) rows.Add(NewRow());
                merges.Clear();
                charts.Clear();
                foreach (var t in texts)
                    if (Valid(t.Row, t.Col)) CellAt(t.Row, t.Col).Text = t.Text;
                ClampActive();
                Changed();
            });
        }

        /// <summary>Asks for the path when it is "", then does the work; false on cancel or any failure.</summary>
        private bool Run(string path, Func<FileDialog> dialog, string filter, Action<string> work)
        {
            try
            {
                if (string.IsNullOrEmpty(path))
                    using (FileDialog ask = dialog())
                    {
                        ask.Filter = filter;
                        // The current folder: the demos start in their output folder, beside their samples.
                        ask.InitialDirectory = Environment.CurrentDirectory;
                        if (ask.ShowDialog(this) != DialogResult.OK) return false;
                        path = ask.FileName;
                    }
                if (string.IsNullOrEmpty(path)) return false;
                work(path);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        private static bool Plain(Type type)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(decimal);
        }

        /// <summary>
        /// The public fields of a model object that differ from a new one's: plain values as
        /// attributes, borders as one list, combo items and series colours as repeated elements,
        /// fonts and blocks as child elements, then the extra content. A row's cells are left to the caller.
        /// </summary>
        private static XElement Fields(string name, object value, params object[] extra)
        {
            XElement e = new XElement(name, extra);
            object blank = Activator.CreateInstance(value.GetType());
            foreach (FieldInfo f in value.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public))
            {
                object v = f.GetValue(value), d = f.GetValue(blank);
                if (v == null || v is List<CellData>) continue;
                if (Plain(f.FieldType))
                {
                    if (!v.Equals(d)) e.SetAttributeValue(f.Name, Convert.ToString(v, CultureInfo.InvariantCulture));
                }
                else if (v is LineStyleConstants[] borders)
                {
                    if (borders.Any(l => l != 0)) e.SetAttributeValue(f.Name, string.Join(",", borders.Select(l => (int)l)));
                }
                else if (v is List<string> items) e.Add(items.Select(s => new XElement(f.Name, s)));
                else
                {
                    XElement child = Fields(f.Name, v);
                    if (d == null || child.HasAttributes) e.Add(child);
                }
            }
            return e;
        }

        /// <summary>Sets a model object's public fields from what Fields wrote; returns it.</summary>
        private static object Read(object target, XElement e)
        {
            foreach (FieldInfo f in target.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public))
            {
                Type type = Nullable.GetUnderlyingType(f.FieldType) ?? f.FieldType;
                XAttribute a = e.Attribute(f.Name);
                XElement child = e.Element(f.Name);
                if (Plain(type))
                {
                    if (a != null) f.SetValue(target, type.IsEnum ? Enum.Parse(type, a.Value) : Convert.ChangeType(a.Value, type, CultureInfo.InvariantCulture));
                }
                else if (type == typeof(LineStyleConstants[]))
                {
                    if (a != null) f.SetValue(target, a.Value.Split(',').Select(s => (LineStyleConstants)int.Parse(s, CultureInfo.InvariantCulture)).ToArray());
                }
                else if (type == typeof(List<string>)) f.SetValue(target, e.Elements(f.Name).Select(x => x.Value).ToList());
                else if (type != typeof(List<CellData>) && child != null) f.SetValue(target, Read(f.GetValue(target) ?? Activator.CreateInstance(type), child));
            }
            return target;
        }
    }
}
