// Plain stand-in for the grid control, which these machines cannot have: CreateObject("FlexCell.Grid")
// finds this class by its ProgId. It keeps the sheet, paints it, fires the grid's events on every
// advised __Grid sink and hands out the cell, column, range, combo box, chart and page setup objects.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using FlexCell;

    [ProgId("FlexCell.Grid"), ComVisible(true), ClassInterface(ClassInterfaceType.None)]
    public partial class GridControl : Control, Grid, UCOMIConnectionPointContainer
    {
        internal List<RowData> rows = new List<RowData>();
        internal List<ColumnData> cols = new List<ColumnData>();
        internal List<Block> merges = new List<Block>();
        internal Dictionary<long, ChartData> charts = new Dictionary<long, ChartData>();
        internal Dictionary<string, System.Drawing.Image> images = new Dictionary<string, System.Drawing.Image>();
        internal Dictionary<string, string> imageFiles = new Dictionary<string, string>();
        internal PageSetupData pageSetup = new PageSetupData();
        internal FontData defaultFont = new FontData();
        internal int activeRow = 1, activeCol = 1;
        internal Block selection = new Block(1, 1, 1, 1);
        internal bool autoRedraw = true;

        internal uint backColor1 = 0xFFFFFF, backColor2 = 0xFFFFFF, backColorBkg = 0x808080, backColorFixed = 0xC8D0D4,
            backColorFixedSel = 0xB4BEC2, backColorScrollBar = 0xC8D0D4, cellBorderColor = 0, gridColor = 0xC0C0C0;

        /// <summary>The size of a new sheet: the demos that set no size fill up to row 15.</summary>
        internal const int DefaultRows = 21, DefaultCols = 6;

        private readonly GridConnectionPoint connectionPoint;
        private readonly __Grid_Event eventProvider;

        public GridControl()
        {
            connectionPoint = new GridConnectionPoint(this);
            // As the runtime does for a COM object: the provider named by __Grid_Event's
            // ComEventInterface attribute carries FlexCell.Grid's events through Advise/Unadvise.
            ComEventInterfaceAttribute attribute = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(__Grid_Event), typeof(ComEventInterfaceAttribute));
            eventProvider = (__Grid_Event)Activator.CreateInstance(attribute.EventProvider, System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic, null, new object[] { this }, null);
            Resize(DefaultRows, DefaultCols);
            InitView();
        }

        internal List<__Grid> Sinks { get { return connectionPoint.Sinks; } }

        /// <summary>Calls the event on every advised sink.</summary>
        internal void Fire(Action<__Grid> raise)
        {
            foreach (__Grid sink in Sinks.ToArray())
                raise(sink);
        }

        internal int RowCount { get { return rows.Count; } }
        internal int ColCount { get { return cols.Count; } }

        internal CellData CellAt(int row, int col) { return rows[row].Cells[col]; }

        internal bool Valid(int row, int col) { return row >= 0 && row < rows.Count && col >= 0 && col < cols.Count; }

        internal void Resize(int rowCount, int colCount)
        {
            rowCount = Math.Max(rowCount, 1);
            colCount = Math.Max(colCount, 1);
            while (cols.Count < colCount) cols.Add(new ColumnData());
            if (cols.Count > colCount) cols.RemoveRange(colCount, cols.Count - colCount);
            foreach (RowData r in rows)
            {
                while (r.Cells.Count < colCount) r.Cells.Add(new CellData());
                if (r.Cells.Count > colCount) r.Cells.RemoveRange(colCount, r.Cells.Count - colCount);
            }
            while (rows.Count < rowCount) rows.Add(NewRow());
            if (rows.Count > rowCount) rows.RemoveRange(rowCount, rows.Count - rowCount);
            merges.RemoveAll(b => b.Row2 >= rowCount || b.Col2 >= colCount);
            ClampActive();
            Changed();
        }

        internal RowData NewRow()
        {
            RowData r = new RowData();
            for (int c = 0; c < cols.Count; c++) r.Cells.Add(new CellData());
            return r;
        }

        internal void ClampActive()
        {
            int firstRow = rows.Count > 1 ? 1 : 0, firstCol = cols.Count > 1 ? 1 : 0;
            activeRow = Math.Max(firstRow, Math.Min(activeRow, rows.Count - 1));
            activeCol = Math.Max(firstCol, Math.Min(activeCol, cols.Count - 1));
            selection = new Block(Math.Max(firstRow, Math.Min(selection.Row1, rows.Count - 1)), Math.Max(firstCol, Math.Min(selection.Col1, cols.Count - 1)),
                Math.Max(firstRow, Math.Min(selection.Row2, rows.Count - 1)), Math.Max(firstCol, Math.Min(selection.Col2, cols.Count - 1)));
        }

        /// <summary>Repaints unless AutoRedraw is off.</summary>
        internal void Changed()
        {
            UpdateScrollBars();
            if (autoRedraw) Invalidate();
        }

        internal Block? MergeAt(int row, int col)
        {
            foreach (Block b in merges)
                if (b.Contains(row, col)) return b;
            return null;
        }

        internal void Merge(Block block)
        {
            merges.RemoveAll(b => b.Intersects(block));
            if (block.Row1 != block.Row2 || block.Col1 != block.Col2) merges.Add(block);
            Changed();
        }

        internal void Unmerge(Block block)
        {
            merges.RemoveAll(b => b.Intersects(block));
            Changed();
        }

        internal void InsertRows(int start, int count)
        {
            start = Math.Max(0, Math.Min(start, rows.Count));
            for (int i = 0; i < count; i++) rows.Insert(start, NewRow());
            ShiftMerges(start, count, true);
            Changed();
        }

        internal void InsertCols(int start, int count)
        {
            start = Math.Max(0, Math.Min(start, cols.Count));
            for (int i = 0; i < count; i++)
            {
                cols.Insert(start, new ColumnData());
                foreach (RowData r in rows) r.Cells.Insert(start, new CellData());
            }
            ShiftMerges(start, count, false);
            Changed();
        }

        internal void DeleteRows(int first, int last)
        {
            first = Math.Max(1, first);
            last = Math.Min(last, rows.Count - 1);
            if (last < first) return;
            rows.RemoveRange(first, last - first + 1);
            merges.RemoveAll(b => b.Row2 >= first && b.Row1 <= last);
            ShiftMerges(last + 1, -(last - first + 1), true);
            ClampActive();
            Changed();
        }

        internal void DeleteCols(int first, int last)
        {
            first = Math.Max(1, first);
            last = Math.Min(last, cols.Count - 1);
            if (last < first) return;
            cols.RemoveRange(first, last - first + 1);
            foreach (RowData r in rows) r.Cells.RemoveRange(first, last - first + 1);
            merges.RemoveAll(b => b.Col2 >= first && b.Col1 <= last);
            ShiftMerges(last + 1, -(last - first + 1), false);
            ClampActive();
            Changed();
        }

        private void ShiftMerges(int from, int by, bool byRow)
        {
            for (int i = 0; i < merges.Count; i++)
            {
                Block b = merges[i];
                if (byRow && b.Row1 >= from) { b.Row1 += by; b.Row2 += by; }
                else if (!byRow && b.Col1 >= from) { b.Col1 += by; b.Col2 += by; }
                merges[i] = b;
            }
            Dictionary<long, ChartData> moved = new Dictionary<long, ChartData>();
            foreach (KeyValuePair<long, ChartData> pair in charts)
            {
                int row = (int)(pair.Key >> 32), col = (int)(pair.Key & 0xFFFFFFFF);
                if (byRow && row >= from) row += by;
                if (!byRow && col >= from) col += by;
                moved[Key(row, col)] = pair.Value;
            }
            charts = moved;
        }

        internal static long Key(int row, int col) { return ((long)row << 32) | (uint)col; }

        internal void ForEach(Block b, Action<CellData> act)
        {
            for (int r = Math.Max(0, b.Row1); r <= Math.Min(b.Row2, rows.Count - 1); r++)
                for (int c = Math.Max(0, b.Col1); c <= Math.Min(b.Col2, cols.Count - 1); c++)
                    act(rows[r].Cells[c]);
            Changed();
        }

        /// <summary>
        /// Sorts the rows below the fixed row by one column; numbers compare as numbers, before
        /// texts, and rows with an empty key stay last.
        /// </summary>
        internal void SortRows(int col, bool ascending)
        {
            if (rows.Count < 3 || col < 0 || col >= cols.Count) return;
            // The key is the text the grid shows, so a column that GetCellText computes sorts too.
            Dictionary<RowData, string> keys = new Dictionary<RowData, string>();
            for (int r = 1; r < rows.Count; r++) keys[rows[r]] = DisplayText(r, col);
            List<RowData> sorted = rows.GetRange(1, rows.Count - 1);
            Comparison<RowData> compare = (a, b) =>
            {
                bool aEmpty = keys[a].Trim().Length == 0, bEmpty = keys[b].Trim().Length == 0;
                if (aEmpty || bEmpty) return aEmpty.CompareTo(bEmpty);
                int result = CompareTexts(keys[a], keys[b]);
                return ascending ? result : -result;
            };
            // A stable sort keeps rows with equal keys in their order.
            sorted = StableSort(sorted, compare);
            rows.RemoveRange(1, rows.Count - 1);
            rows.AddRange(sorted);
            Changed();
        }

        private static List<RowData> StableSort(List<RowData> list, Comparison<RowData> compare)
        {
            List<KeyValuePair<int, RowData>> indexed = new List<KeyValuePair<int, RowData>>();
            for (int i = 0; i < list.Count; i++) indexed.Add(new KeyValuePair<int, RowData>(i, list[i]));
            indexed.Sort((a, b) => { int r = compare(a.Value, b.Value); return r != 0 ? r : a.Key.CompareTo(b.Key); });
            return indexed.ConvertAll(p => p.Value);
        }

        internal static int CompareTexts(string a, string b)
        {
            double x, y;
            bool xn = TryNumber(a, out x), yn = TryNumber(b, out y);
            if (xn && yn) return x.CompareTo(y);
            if (xn != yn) return xn ? -1 : 1;
            return string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
        }

        internal static bool TryNumber(string text, out double value)
        {
            text = (text ?? "").Trim();
            return double.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out value)
                || double.TryParse(text, NumberStyles.Any, CultureInfo.InvariantCulture, out value);
        }

        internal static uint Ole(System.Drawing.Color color) { return (uint)System.Drawing.ColorTranslator.ToOle(color); }

        internal static System.Drawing.Color Color(uint ole) { return System.Drawing.ColorTranslator.FromOle((int)ole); }

        // _Grid

        public virtual void _VtblGap7_482() { throw new NotImplementedException(); }

        public Cell Cell(int Row, int Col) { return new CellObject(this, Row, Col); }

        public Chart Chart(int Row, int Col)
        {
            ChartData data;
            return charts.TryGetValue(Key(Row, Col), out data) ? new ChartObject(this, data) : null;
        }

        public Column Column(int Col) { return new ColumnObject(this, Col); }

        public FlexCell.ComboBox ComboBox(int Col) { return new ComboBoxObject(this, Col); }

        public Range Range(int FirstRow, int FirstCol, int LastRow, int LastCol) { return new RangeObject(this, new Block(FirstRow, FirstCol, LastRow, LastCol)); }

        public void AboutBox()
        {
            MessageBox.Show("Grid control stand-in: a plain replacement for the grid control, which this machine cannot have.", "About");
        }

        public void AddChart(int Row, int Col)
        {
            if (!charts.ContainsKey(Key(Row, Col))) charts[Key(Row, Col)] = new ChartData();
            Changed();
        }

        public void RemoveChart(int Row, int Col) { throw new NotImplementedException(); }

        public void AddItem(string Text, bool DrawCell = true)
        {
            RowData row = NewRow();
            string[] parts = (Text ?? "").Split('\t');
            for (int i = 0; i < parts.Length && i + 1 < cols.Count; i++) row.Cells[i + 1].Text = parts[i];
            rows.Add(row);
            if (DrawCell) Changed(); else UpdateScrollBars();
        }

        public void RemoveItem(int Index) { throw new NotImplementedException(); }

        public void InsertCol(int StartCol, int Count) { throw new NotImplementedException(); }

        public void InsertRow(int StartRow, int Count) { throw new NotImplementedException(); }

        /// <summary>Repaints now, even while AutoRedraw is off.</summary>
        void _Grid.Refresh()
        {
            UpdateScrollBars();
            refreshing = true;
            try { Invalidate(); Update(); }
            finally { refreshing = false; }
        }

        public void RefreshCell(int Row, int Col) { throw new NotImplementedException(); }

        public bool SetRegisterInformation(string RegisteredOwner, string SerialNumber) { return false; }

        public bool NewFile()
        {
            rows.Clear(); cols.Clear(); merges.Clear(); charts.Clear();
            pageSetup = new PageSetupData();
            activeRow = activeCol = 1;
            selection = new Block(1, 1, 1, 1);
            Resize(DefaultRows, DefaultCols);
            return true;
        }

        public bool PrintDialog() { throw new NotImplementedException(); }

        public bool SaveChartAsBitmap(int Row, int Col, string strFileName) { throw new NotImplementedException(); }

        public int Rows { get { return rows.Count; } set { Resize(value, cols.Count); } }

        public int Cols { get { return cols.Count; } set { Resize(rows.Count, value); } }

        public bool AutoRedraw
        {
            get { return autoRedraw; }
            set { autoRedraw = value; if (value) Changed(); }
        }

        public bool AllowUserResizing { get; set; } = true;

        public bool AllowUserSort { get; set; }

        public AppearanceConstants Appearance { get; set; }

        public AppearanceConstants ScrollBarStyle { get; set; }

        public AppearanceConstants FixedRowColStyle { get; set; }

        public uint BackColor1 { get { return backColor1; } set { backColor1 = value; Changed(); } }

        public uint BackColor2 { get { return backColor2; } set { backColor2 = value; Changed(); } }

        public uint BackColorBkg { get { return backColorBkg; } set { backColorBkg = value; Changed(); } }

        public uint BackColorFixed { get { return backColorFixed; } set { backColorFixed = value; Changed(); } }

        public uint BackColorFixedSel { get { return backColorFixedSel; } set { backColorFixedSel = value; Changed(); } }

        public uint BackColorScrollBar { get { return backColorScrollBar; } set { backColorScrollBar = value; Changed(); } }

        public uint CellBorderColor { get { return cellBorderColor; } set { cellBorderColor = value; Changed(); } }

        public uint GridColor { get { return gridColor; } set { gridColor = value; Changed(); } }

        public bool DisplayFocusRect { get; set; } = true;

        public bool DisplayRowIndex { get; set; }

        public bool ReadOnly { get; set; }

        public FocusrectConstants ReadOnlyFocusRect { get; set; }

        public SelectionModeContrants SelectionMode { get; set; }

        public Cell ActiveCell { get { return new CellObject(this, activeRow, activeCol); } }

        public Selection Selection { get { return new RangeObject(this, selection); } }

        public Images Images { get { return new ImagesObject(this); } }

        public PageSetup PageSetup { get { return new PageSetupObject(this); } }

        public stdole.StdFont DefaultFont { get { return new FontObject(this, () => defaultFont, () => defaultFont); } }

        public short get_RowHeight(int Row) { return Row >= 0 && Row < rows.Count ? rows[Row].Height : (short)0; }

        public void set_RowHeight(int Row, short pVal)
        {
            if (Row < 0 || Row >= rows.Count) return;
            rows[Row].Height = pVal;
            Changed();
        }

        // UCOMIConnectionPointContainer

        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }

        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP)
        {
            if (riid != typeof(__Grid).GUID) throw new COMException("No such connection point.", unchecked((int)0x80040200));
            ppCP = connectionPoint;
        }

        // __Grid_Event, through the project's own event provider

        event __Grid_AfterUserSortEventHandler __Grid_Event.AfterUserSort { add { eventProvider.AfterUserSort += value; } remove { eventProvider.AfterUserSort -= value; } }
        event __Grid_BeforeUserSortEventHandler __Grid_Event.BeforeUserSort { add { eventProvider.BeforeUserSort += value; } remove { eventProvider.BeforeUserSort -= value; } }
        event __Grid_ButtonClickEventHandler __Grid_Event.ButtonClick { add { eventProvider.ButtonClick += value; } remove { eventProvider.ButtonClick -= value; } }
        event __Grid_CellChangeEventHandler __Grid_Event.CellChange { add { eventProvider.CellChange += value; } remove { eventProvider.CellChange -= value; } }
        event __Grid_ClickEventHandler __Grid_Event.Click { add { eventProvider.Click += value; } remove { eventProvider.Click -= value; } }
        event __Grid_ColWidthChangeEventHandler __Grid_Event.ColWidthChange { add { eventProvider.ColWidthChange += value; } remove { eventProvider.ColWidthChange -= value; } }
        event __Grid_ComboClickEventHandler __Grid_Event.ComboClick { add { eventProvider.ComboClick += value; } remove { eventProvider.ComboClick -= value; } }
        event __Grid_ComboDropDownEventHandler __Grid_Event.ComboDropDown { add { eventProvider.ComboDropDown += value; } remove { eventProvider.ComboDropDown -= value; } }
        event __Grid_DblClickEventHandler __Grid_Event.DblClick { add { eventProvider.DblClick += value; } remove { eventProvider.DblClick -= value; } }
        event __Grid_EditRowEventHandler __Grid_Event.EditRow { add { eventProvider.EditRow += value; } remove { eventProvider.EditRow -= value; } }
        event __Grid_EnterRowEventHandler __Grid_Event.EnterRow { add { eventProvider.EnterRow += value; } remove { eventProvider.EnterRow -= value; } }
        event __Grid_GetCellTextEventHandler __Grid_Event.GetCellText { add { eventProvider.GetCellText += value; } remove { eventProvider.GetCellText -= value; } }
        event __Grid_KeyDownEventHandler __Grid_Event.KeyDown { add { eventProvider.KeyDown += value; } remove { eventProvider.KeyDown -= value; } }
        event __Grid_KeyPressEventHandler __Grid_Event.KeyPress { add { eventProvider.KeyPress += value; } remove { eventProvider.KeyPress -= value; } }
        event __Grid_KeyUpEventHandler __Grid_Event.KeyUp { add { eventProvider.KeyUp += value; } remove { eventProvider.KeyUp -= value; } }
        event __Grid_LeaveCellEventHandler __Grid_Event.LeaveCell { add { eventProvider.LeaveCell += value; } remove { eventProvider.LeaveCell -= value; } }
        event __Grid_LeaveRowEventHandler __Grid_Event.LeaveRow { add { eventProvider.LeaveRow += value; } remove { eventProvider.LeaveRow -= value; } }
        event __Grid_MaskErrorEventHandler __Grid_Event.MaskError { add { eventProvider.MaskError += value; } remove { eventProvider.MaskError -= value; } }
        event __Grid_MouseDownEventHandler __Grid_Event.MouseDown { add { eventProvider.MouseDown += value; } remove { eventProvider.MouseDown -= value; } }
        event __Grid_MouseMoveEventHandler __Grid_Event.MouseMove { add { eventProvider.MouseMove += value; } remove { eventProvider.MouseMove -= value; } }
        event __Grid_MouseUpEventHandler __Grid_Event.MouseUp { add { eventProvider.MouseUp += value; } remove { eventProvider.MouseUp -= value; } }
        event __Grid_RowColChangeEventHandler __Grid_Event.RowColChange { add { eventProvider.RowColChange += value; } remove { eventProvider.RowColChange -= value; } }
        event __Grid_RowHeightChangeEventHandler __Grid_Event.RowHeightChange { add { eventProvider.RowHeightChange += value; } remove { eventProvider.RowHeightChange -= value; } }
        event __Grid_ScrollEventHandler __Grid_Event.Scroll { add { eventProvider.Scroll += value; } remove { eventProvider.Scroll -= value; } }
        event __Grid_SetCellTextEventHandler __Grid_Event.SetCellText { add { eventProvider.SetCellText += value; } remove { eventProvider.SetCellText -= value; } }
    }

    /// <summary>The grid's __Grid connection point: the sinks that Advise hands in, by cookie.</summary>
    internal class GridConnectionPoint : UCOMIConnectionPoint
    {
        private readonly GridControl owner;
        private readonly Dictionary<int, __Grid> byCookie = new Dictionary<int, __Grid>();
        private int nextCookie = 1;
        internal readonly List<__Grid> Sinks = new List<__Grid>();

        internal GridConnectionPoint(GridControl owner) { this.owner = owner; }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(__Grid).GUID; }

        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { ppCPC = owner; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            __Grid sink = pUnkSink as __Grid;
            // A sink that lacks __Grid throws InvalidCastException here, which a COM caller sees
            // as E_NOINTERFACE; the COM connection point contract reports that case as
            // CONNECT_E_CANNOTCONNECT.
            if (sink == null) throw new InvalidCastException("The sink does not implement __Grid.");
            pdwCookie = nextCookie++;
            byCookie[pdwCookie] = sink;
            Sinks.Add(sink);
        }

        public void Unadvise(int dwCookie)
        {
            __Grid sink;
            if (!byCookie.TryGetValue(dwCookie, out sink)) throw new COMException("Unknown cookie.", unchecked((int)0x80040200));
            byCookie.Remove(dwCookie);
            Sinks.Remove(sink);
        }

        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotImplementedException(); }
    }
}
