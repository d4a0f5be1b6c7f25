// Plain stand-in for the grid control: the objects it hands out (cell, column, range and selection,
// combo box, chart, images, image, font, page setup). Each one reads and writes the grid's sheet.
namespace FlexCellStub
{
    using System;
    using FlexCell;

    public class CellObject : Cell
    {
        private readonly GridControl grid;
        private readonly int row, col;

        public CellObject(GridControl grid, int row, int col) { this.grid = grid; this.row = row; this.col = col; }

        private CellData Data
        {
            get
            {
                if (!grid.Valid(row, col)) throw new ArgumentOutOfRangeException("Cell(" + row + ", " + col + ")");
                return grid.CellAt(row, col);
            }
        }

        private void Set(Action<CellData> act) { act(Data); grid.Changed(); }

        public string Text { get { return Data.Text; } set { Set(d => d.Text = value ?? ""); } }
        public TypeConstants CellType { get { return Data.CellType; } set { Set(d => d.CellType = value); } }
        public stdole.StdFont Font
        {
            get { return new FontObject(grid, () => Data.Font ?? grid.defaultFont, () => Data.Font ?? (Data.Font = grid.defaultFont.Clone())); }
        }
        public uint ForeColor { get { return Data.ForeColor ?? 0; } set { Set(d => d.ForeColor = value); } }
        public AlignmentConstants Alignment { get { return Data.Alignment ?? grid.cols[col].Alignment; } set { Set(d => d.Alignment = value); } }
        public bool WrapText { get { return Data.WrapText; } set { Set(d => d.WrapText = value); } }
        public double DoubleValue { get { double v; return GridControl.TryNumber(Data.Text, out v) ? v : 0; } }
        public int LongValue { get { return (int)Math.Round(DoubleValue); } }
        public float SingleValue { get { return (float)DoubleValue; } }
        public string ImageKey { get { return Data.ImageKey; } }
        public int Row { get { return row; } }

        public void SetFocus() { grid.MoveTo(row, col); }
        public void EnsureVisible() { grid.EnsureVisible(row, col); }
        public void SetImage(string ImageKey) { Set(d => d.ImageKey = ImageKey ?? ""); }
        public void Refresh() { grid.Changed(); }
    }

    public class ColumnObject : Column
    {
        private readonly GridControl grid;
        private readonly int col;

        public ColumnObject(GridControl grid, int col) { this.grid = grid; this.col = col; }

        private ColumnData Data
        {
            get
            {
                if (col < 0 || col >= grid.ColCount) throw new ArgumentOutOfRangeException("Column(" + col + ")");
                return grid.cols[col];
            }
        }

        private void Set(Action<ColumnData> act) { act(Data); grid.Changed(); }

        public TypeConstants CellType { get { return Data.CellType; } set { Set(d => d.CellType = value); } }
        public short Width { get { return Data.Width; } set { Set(d => d.Width = value); } }
        public MaskConstants Mask { get { return Data.Mask; } set { Set(d => d.Mask = value); } }
        public short DecimalLength { get { return Data.DecimalLength; } set { Set(d => d.DecimalLength = value); } }
        public int MaxLength { get { return Data.MaxLength; } set { Set(d => d.MaxLength = value); } }
        public string FormatString { get { return Data.FormatString; } set { Set(d => d.FormatString = value ?? ""); } }
        public AlignmentConstants Alignment { get { return Data.Alignment; } set { Set(d => d.Alignment = value); } }
        public bool Locked { get { return Data.Locked; } set { Set(d => d.Locked = value); } }
        public SortIndicatorConstants UserSortIndicator { get { return Data.UserSortIndicator; } set { Set(d => d.UserSortIndicator = value); } }

        public void Sort(ref SortConstants Order) { throw new NotImplementedException(); }
    }

    /// <summary>A block of cells: a Range from the grid, or the grid's current Selection.</summary>
    public class RangeObject : Range, Selection
    {
        private readonly GridControl grid;
        private readonly Block block;

        public RangeObject(GridControl grid, Block block) { this.grid = grid; this.block = block; }

        private CellData First { get { return grid.CellAt(Math.Max(0, block.Row1), Math.Max(0, block.Col1)); } }

        public AlignmentConstants Alignment { get { return First.Alignment ?? AlignmentConstants.cellGeneralGeneral; } set { grid.ForEach(block, d => d.Alignment = value); } }
        public uint BackColor { get { return First.BackColor ?? grid.backColor1; } set { grid.ForEach(block, d => d.BackColor = value); } }
        public uint ForeColor { get { return First.ForeColor ?? 0; } set { grid.ForEach(block, d => d.ForeColor = value); } }
        public string FontName { get { return (First.Font ?? grid.defaultFont).Name; } set { grid.ForEach(block, d => Font(d).Name = value); } }
        public float FontSize { get { return (float)(First.Font ?? grid.defaultFont).Size; } set { grid.ForEach(block, d => Font(d).Size = (decimal)value); } }
        public bool FontBold { get { return (First.Font ?? grid.defaultFont).Bold; } set { grid.ForEach(block, d => Font(d).Bold = value); } }
        public bool FontItalic { get { return (First.Font ?? grid.defaultFont).Italic; } set { grid.ForEach(block, d => Font(d).Italic = value); } }
        public bool FontUnderline { get { return (First.Font ?? grid.defaultFont).Underline; } set { grid.ForEach(block, d => Font(d).Underline = value); } }
        public bool Locked { get { return First.Locked; } set { grid.ForEach(block, d => d.Locked = value); } }
        public bool WrapText { get { return First.WrapText; } set { grid.ForEach(block, d => d.WrapText = value); } }

        public bool MergeCells
        {
            get { return grid.merges.Exists(b => b.Intersects(block)); }
            set { if (value) grid.Merge(block); else grid.Unmerge(block); }
        }

        private FontData Font(CellData d) { return d.Font ?? (d.Font = grid.defaultFont.Clone()); }

        public LineStyleConstants get_Borders(EdgeConstants Edge)
        {
            int r = Edge == EdgeConstants.cellEdgeBottom || Edge == EdgeConstants.cellInsideHorizontal ? block.Row2 : block.Row1;
            int c = Edge == EdgeConstants.cellEdgeRight || Edge == EdgeConstants.cellInsideVertical ? block.Col2 : block.Col1;
            return grid.CellAt(r, c).Borders[(int)Edge];
        }

        /// <summary>
        /// Outer edges go to the cells on that side of the block; the inside edges to every cell
        /// boundary within it; the diagonals to every cell.
        /// </summary>
        public void set_Borders(EdgeConstants Edge, LineStyleConstants pVal)
        {
            for (int r = block.Row1; r <= block.Row2; r++)
                for (int c = block.Col1; c <= block.Col2; c++)
                {
                    if (!grid.Valid(r, c)) continue;
                    LineStyleConstants[] b = grid.CellAt(r, c).Borders;
                    switch (Edge)
                    {
                        case EdgeConstants.cellEdgeLeft: if (c == block.Col1) b[0] = pVal; break;
                        case EdgeConstants.cellEdgeRight: if (c == block.Col2) b[1] = pVal; break;
                        case EdgeConstants.cellEdgeTop: if (r == block.Row1) b[2] = pVal; break;
                        case EdgeConstants.cellEdgeBottom: if (r == block.Row2) b[3] = pVal; break;
                        case EdgeConstants.cellInsideVertical: if (c < block.Col2) b[1] = pVal; break;
                        case EdgeConstants.cellInsideHorizontal: if (r < block.Row2) b[3] = pVal; break;
                        default: b[(int)Edge] = pVal; break;
                    }
                }
            grid.Changed();
        }

        public void Selected() { grid.Select(block); }
        public void ClearAll() { grid.ForEach(block, d => { d.Text = ""; d.ClearFormat(); }); grid.Unmerge(block); }
        public void ClearText() { grid.ForEach(block, d => d.Text = ""); }
        public void ClearFormat() { grid.ForEach(block, d => d.ClearFormat()); }
        public void Merge() { grid.Merge(block); }
        public void DeleteByRow() { grid.DeleteRows(block.Row1, block.Row2); }
        public void DeleteByCol() { grid.DeleteCols(block.Col1, block.Col2); }
        public void InsertRows() { grid.InsertRows(block.Row1, block.Row2 - block.Row1 + 1); }
        public void InsertCols() { grid.InsertCols(block.Col1, block.Col2 - block.Col1 + 1); }
        public void CopyData() { throw new NotImplementedException(); }
        public void CutData() { throw new NotImplementedException(); }
        public void PasteData() { throw new NotImplementedException(); }
    }

    public class ComboBoxObject : FlexCell.ComboBox
    {
        private readonly GridControl grid;
        private readonly int col;

        public ComboBoxObject(GridControl grid, int col) { this.grid = grid; this.col = col; }

        private ColumnData Data { get { return grid.cols[col]; } }

        public void AddItem(string Item) { Data.ComboList.Add(Item ?? ""); }
        public void RemoveItem(short ListIndex) { throw new NotImplementedException(); }
        public void Clear() { Data.ComboList.Clear(); }

        /// <summary>
        /// The index of the first item that equals Item (with Length above 0, that starts with
        /// Item's first Length characters), or -1.
        /// </summary>
        public int FindItem(string Item, int Length = 0, bool MatchCase = false)
        {
            string key = Item ?? "";
            if (Length > 0 && key.Length > Length) key = key.Substring(0, Length);
            StringComparison how = MatchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            return Data.ComboList.FindIndex(s => Length > 0 ? s.StartsWith(key, how) : string.Equals(s, key, how));
        }

        public string get_ListItem(short ListIndex) { return Data.ComboList[ListIndex]; }
        public void DropDown() { throw new NotImplementedException(); }
        public stdole.StdFont Font { get { return new FontObject(grid, () => Data.ComboFont, () => Data.ComboFont); } }
        public bool Locked { get { return Data.ComboLocked; } set { Data.ComboLocked = value; } }
    }

    public class ChartObject : Chart
    {
        private readonly GridControl grid;
        private readonly ChartData data;

        public ChartObject(GridControl grid, ChartData data) { this.grid = grid; this.data = data; }

        public void SetDataSource(int FirstRow, int FirstCol, int LastRow, int LastCol)
        {
            data.Source = new Block(FirstRow, FirstCol, LastRow, LastCol);
            data.HasSource = true;
            grid.Changed();
        }

        public void SetSeriesColor(int Series, uint Color) { throw new NotImplementedException(); }
        public ChartTypeConstants ChartType { get { return data.ChartType; } set { data.ChartType = value; grid.Changed(); } }
        public PlotTypeConstants PlotBy { get { return data.PlotBy; } set { data.PlotBy = value; grid.Changed(); } }
        public bool DisplayDataLabels { get { return data.DisplayDataLabels; } set { data.DisplayDataLabels = value; grid.Changed(); } }
        public bool ScaleFont { get { return data.ScaleFont; } set { data.ScaleFont = value; grid.Changed(); } }
    }

    public class ImagesObject : Images
    {
        private readonly GridControl grid;

        public ImagesObject(GridControl grid) { this.grid = grid; }

        /// <summary>Loads the picture file under its key; a file that cannot be read is an error.</summary>
        public void Add(string FilePath, string Key)
        {
            grid.images[Key] = System.Drawing.Image.FromStream(new System.IO.MemoryStream(System.IO.File.ReadAllBytes(FilePath)));
            grid.imageFiles[Key] = FilePath;
            grid.Changed();
        }

        public void Remove(object Key) { throw new NotImplementedException(); }
        public int Count() { return grid.images.Count; }
        public Image Item(object Key) { throw new NotImplementedException(); }
    }

    /// <summary>An OLE font over FontData: reads from one source, writes to another (a cell's own copy).</summary>
    public class FontObject : stdole.StdFont
    {
        private readonly GridControl grid;
        private readonly Func<FontData> read, write;

        public FontObject(GridControl grid, Func<FontData> read, Func<FontData> write) { this.grid = grid; this.read = read; this.write = write; }

        private void Set(Action<FontData> act) { act(write()); grid.Changed(); }

        public string Name { get { return read().Name; } set { Set(f => f.Name = value); } }
        public decimal Size { get { return read().Size; } set { Set(f => f.Size = value); } }
        public bool Bold { get { return read().Bold; } set { Set(f => f.Bold = value); } }
        public bool Italic { get { return read().Italic; } set { Set(f => f.Italic = value); } }
        public bool Underline { get { return read().Underline; } set { Set(f => f.Underline = value); } }
        public bool Strikethrough { get { return read().Strikethrough; } set { Set(f => f.Strikethrough = value); } }
        /// <summary>
        /// Only bold or normal is stored, so a weight set here reads back as 700 or 400. An OLE
        /// standard font keeps the weight it was given.
        /// </summary>
        public short Weight { get { return (short)(read().Bold ? 700 : 400); } set { Set(f => f.Bold = value >= 600); } }
        public short Charset { get { return read().Charset; } set { Set(f => f.Charset = value); } }
        /// <summary>
        /// Nothing raises FontChanged here. An OLE standard font raises it, with the property's
        /// name, whenever one of its properties is set.
        /// </summary>
        public event stdole.FontEvents_FontChangedEventHandler FontChanged;
    }

    public class PageSetupObject : PageSetup
    {
        private readonly GridControl grid;

        public PageSetupObject(GridControl grid) { this.grid = grid; }

        private PageSetupData Data { get { return grid.pageSetup; } }

        public PaperSizeConstants PaperSize { get { return Data.PaperSize; } set { Data.PaperSize = value; } }
        public OrientationConstants Orientation { get { return Data.Orientation; } set { Data.Orientation = value; } }
        public float LeftMargin { get { return Data.LeftMargin; } set { Data.LeftMargin = value; } }
        public float TopMargin { get { return Data.TopMargin; } set { Data.TopMargin = value; } }
        public float RightMargin { get { return Data.RightMargin; } set { Data.RightMargin = value; } }
        public float BottomMargin { get { return Data.BottomMargin; } set { Data.BottomMargin = value; } }
        public float HeaderMargin { get { return Data.HeaderMargin; } set { Data.HeaderMargin = value; } }
        public float FooterMargin { get { return Data.FooterMargin; } set { Data.FooterMargin = value; } }
        public string Header { get { return Data.Header; } set { Data.Header = value ?? ""; } }
        public string Footer { get { return Data.Footer; } set { Data.Footer = value ?? ""; } }
        public HeaderFooterAlignmentConstants HeaderAlignment { get { return Data.HeaderAlignment; } set { Data.HeaderAlignment = value; } }
        public HeaderFooterAlignmentConstants FooterAlignment { get { return Data.FooterAlignment; } set { Data.FooterAlignment = value; } }
        public stdole.StdFont HeaderFont { get { return new FontObject(grid, () => Data.HeaderFont, () => Data.HeaderFont); } }
        public stdole.StdFont FooterFont { get { return new FontObject(grid, () => Data.FooterFont, () => Data.FooterFont); } }
        public bool CenterHorizontally { get { return Data.CenterHorizontally; } set { Data.CenterHorizontally = value; } }
        public bool CenterVertically { get { return Data.CenterVertically; } set { Data.CenterVertically = value; } }
        public bool PrintGridlines { get { return Data.PrintGridlines; } set { Data.PrintGridlines = value; } }
        public bool PrintFixedRow { get { return Data.PrintFixedRow; } set { Data.PrintFixedRow = value; } }
        public bool PrintFixedColumn { get { return Data.PrintFixedColumn; } set { Data.PrintFixedColumn = value; } }
        public int PrintTitleRows { get { return Data.PrintTitleRows; } set { Data.PrintTitleRows = value; } }
        public int PrintTitleColumns { get { return Data.PrintTitleColumns; } set { Data.PrintTitleColumns = value; } }
        public int PrintRows { get { return Data.PrintRows; } set { Data.PrintRows = value; } }
        public int PrintColumns { get { return Data.PrintColumns; } set { Data.PrintColumns = value; } }
    }
}
