// Plain stand-in for the grid control, which these machines cannot have: the sheet's data.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using FlexCell;

    /// <summary>A font's settings, shared by a cell, a combo box list or a page header.</summary>
    public class FontData
    {
        public string Name = "Arial";
        public decimal Size = 9;
        public bool Bold, Italic, Underline, Strikethrough;
        public short Charset;

        public FontData Clone() { return (FontData)MemberwiseClone(); }

        public System.Drawing.Font ToFont(System.Drawing.FontStyle extra = 0)
        {
            System.Drawing.FontStyle style = extra | (Bold ? System.Drawing.FontStyle.Bold : 0) | (Italic ? System.Drawing.FontStyle.Italic : 0)
                | (Underline ? System.Drawing.FontStyle.Underline : 0) | (Strikethrough ? System.Drawing.FontStyle.Strikeout : 0);
            return new System.Drawing.Font(Name, (float)(Size <= 0 ? 9 : Size), style, System.Drawing.GraphicsUnit.Point);
        }
    }

    /// <summary>One cell: its text and its own format. Null means "as the column or the grid says".</summary>
    public class CellData
    {
        public string Text = "";
        public FontData Font;
        public uint? ForeColor, BackColor;
        public AlignmentConstants? Alignment;
        public bool WrapText;
        public TypeConstants CellType = TypeConstants.cellDefault;
        public string ImageKey = "";
        public bool Locked;
        /// <summary>Border line per EdgeConstants value: left, right, top, bottom, -, -, diagonal up, diagonal down.</summary>
        public LineStyleConstants[] Borders = new LineStyleConstants[8];

        public CellData Clone()
        {
            CellData c = (CellData)MemberwiseClone();
            c.Font = Font == null ? null : Font.Clone();
            c.Borders = (LineStyleConstants[])Borders.Clone();
            return c;
        }

        public void ClearFormat()
        {
            Font = null; ForeColor = null; BackColor = null; Alignment = null; WrapText = false;
            CellType = TypeConstants.cellDefault; ImageKey = ""; Locked = false;
            Borders = new LineStyleConstants[8];
        }
    }

    public class ColumnData
    {
        public short Width = 72;
        public TypeConstants CellType = TypeConstants.cellTextBox;
        public MaskConstants Mask = MaskConstants.cellNoMask;
        public short DecimalLength = -1;
        public int MaxLength;
        public string FormatString = "";
        public AlignmentConstants Alignment = AlignmentConstants.cellGeneralGeneral;
        public bool Locked;
        public SortIndicatorConstants UserSortIndicator = SortIndicatorConstants.cellSortIndicatorNone;
        public List<string> ComboList = new List<string>();
        public FontData ComboFont = new FontData();
        public bool ComboLocked;
    }

    public class RowData
    {
        public short Height = 20;
        public List<CellData> Cells = new List<CellData>();
    }

    /// <summary>A block of cells, first and last row and column, inclusive.</summary>
    public struct Block
    {
        public int Row1, Col1, Row2, Col2;

        public Block(int row1, int col1, int row2, int col2)
        {
            Row1 = Math.Min(row1, row2); Row2 = Math.Max(row1, row2);
            Col1 = Math.Min(col1, col2); Col2 = Math.Max(col1, col2);
        }

        public bool Contains(int row, int col) { return row >= Row1 && row <= Row2 && col >= Col1 && col <= Col2; }

        public bool Intersects(Block b) { return b.Row1 <= Row2 && b.Row2 >= Row1 && b.Col1 <= Col2 && b.Col2 >= Col1; }
    }

    public class ChartData
    {
        public ChartTypeConstants ChartType = ChartTypeConstants.cellColumnClustered;
        public PlotTypeConstants PlotBy = PlotTypeConstants.cellColumns;
        public bool DisplayDataLabels;
        public bool ScaleFont = true;
        public bool HasSource;
        public Block Source;
    }

    public class PageSetupData
    {
        public PaperSizeConstants PaperSize = PaperSizeConstants.cellPaperA4;
        public OrientationConstants Orientation = OrientationConstants.cellPortrait;
        public float LeftMargin = 2, TopMargin = 2.5f, RightMargin = 2, BottomMargin = 2.5f, HeaderMargin = 1.5f, FooterMargin = 1.5f;
        public string Header = "", Footer = "";
        public HeaderFooterAlignmentConstants HeaderAlignment = HeaderFooterAlignmentConstants.cellCenter;
        public HeaderFooterAlignmentConstants FooterAlignment = HeaderFooterAlignmentConstants.cellCenter;
        public FontData HeaderFont = new FontData(), FooterFont = new FontData();
        public bool CenterHorizontally, CenterVertically, PrintGridlines = true, PrintFixedRow = true, PrintFixedColumn = true;
        public int PrintTitleRows, PrintTitleColumns, PrintRows, PrintColumns;
    }
}
