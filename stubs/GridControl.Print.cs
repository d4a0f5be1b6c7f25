// Plain stand-in for the grid control: printing and print preview. Lays the sheet out on pages by its
// page setup; a pixel on screen prints as 1/96 inch.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Printing;
    using System.Windows.Forms;
    using FlexCell;

    public partial class GridControl
    {
        /// <summary>Width and height of each PaperSizeConstants value from 1 to 41, in hundredths of an inch.</summary>
        private static readonly short[] PaperSizes =
        {
            850, 1100, 850, 1100, 1100, 1700, 1700, 1100, 850, 1400, 550, 850, 725, 1050, 1169, 1654, 827, 1169, 827, 1169,
            583, 827, 984, 1390, 717, 1012, 850, 1300, 846, 1083, 1000, 1400, 1100, 1700, 850, 1100, 388, 888, 413, 950,
            450, 1038, 475, 1100, 500, 1150, 1700, 2200, 2200, 3400, 3400, 4400, 433, 866, 638, 902, 1276, 1803, 902, 1276,
            449, 638, 449, 902, 984, 1390, 693, 984, 693, 492, 433, 906, 388, 750, 363, 650, 1488, 1100, 850, 1200, 850, 1300
        };

        /// <summary>The rows and columns of one printed page, fixed and title ones first.</summary>
        private class PrintedPage
        {
            public List<int> Rows, Cols;
        }

        public void DirectPrint(object PageNo)
        {
            int page = PageNo == null || PageNo is System.Reflection.Missing ? 0 : Convert.ToInt32(PageNo);
            using (PrintDocument document = NewPrintDocument(page))
                document.Print();
        }

        public void PrintPreview(object Zoom)
        {
            double zoom = Zoom == null || Zoom is System.Reflection.Missing ? 100 : Convert.ToDouble(Zoom);
            using (PrintDocument document = NewPrintDocument(0))
            using (PrintPreviewDialog dialog = new PrintPreviewDialog { Document = document, Width = 800, Height = 600 })
            {
                dialog.PrintPreviewControl.Zoom = zoom / 100;
                dialog.ShowDialog();
            }
        }

        /// <summary>A document that prints the sheet, every page or only the given one (from 1).</summary>
        private PrintDocument NewPrintDocument(int onlyPage)
        {
            PageSetupData setup = pageSetup;
            int size = (int)setup.PaperSize;
            if (size < 1 || size > PaperSizes.Length / 2) size = (int)PaperSizeConstants.cellPaperA4;
            Size paper = new Size(PaperSizes[size * 2 - 2], PaperSizes[size * 2 - 1]);
            if (setup.Orientation == OrientationConstants.cellLandscape) paper = new Size(paper.Height, paper.Width);
            PrintDocument document = new PrintDocument { DocumentName = "Grid" };
            // The paper's own width and height carry the orientation: Mono's preview ignores Landscape.
            document.DefaultPageSettings.PaperSize = new PaperSize(setup.PaperSize.ToString(), paper.Width, paper.Height);
            document.DefaultPageSettings.Landscape = false;
            List<PrintedPage> pages = null;
            int next = 0;
            document.BeginPrint += (s, e) =>
            {
                pages = Paginate(setup, paper);
                next = onlyPage > 0 ? onlyPage - 1 : 0;
                e.Cancel = next >= pages.Count;
            };
            document.PrintPage += (s, e) =>
            {
                if (document.PrintController.IsPreview)
                    DrawPage(e.Graphics, setup, paper, pages, next);
                else
                    // libgdiplus misplaces text laid out in a rectangle on a printer's page, so the
                    // printer gets a picture of the page at 200 dots to the inch.
                    using (Bitmap picture = new Bitmap(paper.Width * 2, paper.Height * 2))
                    {
                        using (Graphics g = Graphics.FromImage(picture))
                        {
                            g.Clear(System.Drawing.Color.White);
                            g.ScaleTransform(2, 2);
                            DrawPage(g, setup, paper, pages, next);
                        }
                        e.Graphics.DrawImage(picture, 0, 0, paper.Width, paper.Height);
                    }
                next++;
                e.HasMorePages = onlyPage <= 0 && next < pages.Count;
            };
            return document;
        }

        /// <summary>Centimetres to screen pixels, at 96 to the inch.</summary>
        private static int Px(float cm) { return (int)(cm / 2.54f * 96); }

        /// <summary>Splits the print area into pages, down then across.</summary>
        private List<PrintedPage> Paginate(PageSetupData setup, Size paper)
        {
            int lastRow = setup.PrintRows > 0 ? Math.Min(setup.PrintRows, rows.Count - 1) : rows.Count - 1;
            int lastCol = setup.PrintColumns > 0 ? Math.Min(setup.PrintColumns, cols.Count - 1) : cols.Count - 1;
            int titleRows = Math.Min(setup.PrintTitleRows, lastRow), titleCols = Math.Min(setup.PrintTitleColumns, lastCol);
            List<int> headRows = Lines(setup.PrintFixedRow ? 0 : 1, titleRows, r => rows[r].Height);
            List<int> headCols = Lines(setup.PrintFixedColumn ? 0 : 1, titleCols, c => cols[c].Width);
            int height = paper.Height * 96 / 100 - Px(setup.TopMargin) - Px(setup.BottomMargin);
            int width = paper.Width * 96 / 100 - Px(setup.LeftMargin) - Px(setup.RightMargin);
            foreach (int r in headRows) height -= rows[r].Height;
            foreach (int c in headCols) width -= cols[c].Width;
            List<List<int>> rowParts = Split(Lines(titleRows + 1, lastRow, r => rows[r].Height), r => rows[r].Height, height,
                r => { foreach (Block b in merges) if (b.Row1 < r && b.Row2 >= r) r = b.Row1; return r; });
            List<List<int>> colParts = Split(Lines(titleCols + 1, lastCol, c => cols[c].Width), c => cols[c].Width, width,
                c => { foreach (Block b in merges) if (b.Col1 < c && b.Col2 >= c) c = b.Col1; return c; });
            List<PrintedPage> pages = new List<PrintedPage>();
            foreach (List<int> colPart in colParts)
                foreach (List<int> rowPart in rowParts)
                {
                    PrintedPage page = new PrintedPage { Rows = new List<int>(headRows), Cols = new List<int>(headCols) };
                    page.Rows.AddRange(rowPart);
                    page.Cols.AddRange(colPart);
                    pages.Add(page);
                }
            return pages;
        }

        /// <summary>The rows or columns from first to last that are not hidden.</summary>
        private static List<int> Lines(int first, int last, Func<int, int> size)
        {
            List<int> lines = new List<int>();
            for (int i = first; i <= last; i++)
                if (size(i) > 0) lines.Add(i);
            return lines;
        }

        /// <summary>
        /// Splits rows or columns into parts that fit the room; a break that would cut a merged block
        /// moves back to the block's start (blockStart) unless the block starts the part.
        /// </summary>
        private static List<List<int>> Split(List<int> lines, Func<int, int> size, int room, Func<int, int> blockStart)
        {
            List<List<int>> parts = new List<List<int>>();
            List<int> part = new List<int>();
            int used = 0;
            foreach (int i in lines)
            {
                while (part.Count > 0 && used + size(i) > room)
                {
                    int start = blockStart(i), keep = part.FindIndex(x => x >= start);
                    if (keep <= 0) keep = part.Count;
                    parts.Add(part.GetRange(0, keep));
                    part.RemoveRange(0, keep);
                    used = 0;
                    foreach (int x in part) used += size(x);
                }
                part.Add(i);
                used += size(i);
            }
            if (part.Count > 0 || parts.Count == 0) parts.Add(part);
            return parts;
        }

        private void DrawPage(Graphics g, PageSetupData setup, Size paper, List<PrintedPage> pages, int index)
        {
            PrintedPage page = pages[index];
            // Page units are hundredths of an inch; draw in screen pixels at 96 to the inch.
            g.ScaleTransform(100f / 96, 100f / 96);
            Rectangle area = Rectangle.FromLTRB(Px(setup.LeftMargin), Px(setup.TopMargin), paper.Width * 96 / 100 - Px(setup.RightMargin), paper.Height * 96 / 100 - Px(setup.BottomMargin));
            Dictionary<int, int> rowY = new Dictionary<int, int>(), colX = new Dictionary<int, int>();
            int y = area.Top, x = area.Left;
            foreach (int r in page.Rows) { rowY[r] = y; y += rows[r].Height; }
            foreach (int c in page.Cols) { colX[c] = x; x += cols[c].Width; }
            int dx = setup.CenterHorizontally ? Math.Max(0, (area.Right - x) / 2) : 0, dy = setup.CenterVertically ? Math.Max(0, (area.Bottom - y) / 2) : 0;
            foreach (int r in page.Rows) rowY[r] += dy;
            foreach (int c in page.Cols) colX[c] += dx;

            // The header hangs from its margin, the footer stands on its own.
            string number = (index + 1).ToString(), count = pages.Count.ToString();
            int pageHeight = paper.Height * 96 / 100, headerTop = Px(setup.HeaderMargin);
            DrawHeaderFooter(g, setup.Header.Replace("&P", number).Replace("&N", count), setup.HeaderFont, setup.HeaderAlignment, 1,
                new Rectangle(area.Left, headerTop, area.Width, pageHeight - headerTop));
            DrawHeaderFooter(g, setup.Footer.Replace("&P", number).Replace("&N", count), setup.FooterFont, setup.FooterAlignment, 3,
                new Rectangle(area.Left, 0, area.Width, pageHeight - Px(setup.FooterMargin)));

            g.SetClip(area);
            HashSet<long> drawnMerges = new HashSet<long>();
            foreach (int r in page.Rows)
                foreach (int c in page.Cols)
                {
                    Block? m = MergeAt(r, c);
                    Block b = m ?? new Block(r, c, r, c);
                    if (m.HasValue && !drawnMerges.Add(Key(b.Row1, b.Col1))) continue;
                    PrintCell(g, setup, b.Row1, b.Col1, PrintedBounds(b, rowY, colX));
                }
            foreach (KeyValuePair<long, ChartData> pair in charts)
            {
                int r = (int)(pair.Key >> 32), c = (int)(pair.Key & 0xFFFFFFFF);
                if (!Valid(r, c)) continue;
                Rectangle bounds = PrintedBounds(MergeAt(r, c) ?? new Block(r, c, r, c), rowY, colX);
                if (!bounds.IsEmpty) GridChart.Draw(this, g, bounds, pair.Value);
            }
            g.ResetClip();
        }

        /// <summary>The part of a block that lies on the page, or an empty rectangle.</summary>
        private Rectangle PrintedBounds(Block b, Dictionary<int, int> rowY, Dictionary<int, int> colX)
        {
            int left = int.MaxValue, top = int.MaxValue, right = int.MinValue, bottom = int.MinValue;
            for (int r = b.Row1; r <= b.Row2; r++)
                if (rowY.ContainsKey(r)) { top = Math.Min(top, rowY[r]); bottom = Math.Max(bottom, rowY[r] + rows[r].Height); }
            for (int c = b.Col1; c <= b.Col2; c++)
                if (colX.ContainsKey(c)) { left = Math.Min(left, colX[c]); right = Math.Max(right, colX[c] + cols[c].Width); }
            return left > right || top > bottom ? Rectangle.Empty : Rectangle.FromLTRB(left, top, right, bottom);
        }

        /// <summary>A cell as printed: as painted on screen, less selection, focus and drop-down marks.</summary>
        private void PrintCell(Graphics g, PageSetupData setup, int row, int col, Rectangle bounds)
        {
            CellData cell = rows[row].Cells[col];
            bool isFixed = row == 0 || col == 0;
            using (SolidBrush back = new SolidBrush(Color(isFixed ? backColorFixed : BackOf(row, col))))
                g.FillRectangle(back, bounds);
            if (setup.PrintGridlines)
                using (Pen pen = new Pen(isFixed ? SystemColors.ControlDark : Color(gridColor)))
                    g.DrawRectangle(pen, bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1);

            Rectangle inner = Rectangle.Inflate(bounds, -2, -1);
            TypeConstants type = TypeOf(row, col);
            string text = DisplayText(row, col);
            AlignmentConstants alignment = AlignmentOf(row, col);
            System.Drawing.Image picture;
            if (cell.ImageKey.Length > 0 && images.TryGetValue(cell.ImageKey, out picture))
                DrawPicture(g, picture, inner, alignment);
            if (type == TypeConstants.cellCheckBox)
                DrawCheck(g, inner, text);
            else
            {
                Color fore = type == TypeConstants.cellHyperLink ? System.Drawing.Color.Blue : cell.ForeColor.HasValue ? Color(cell.ForeColor.Value) : System.Drawing.Color.Black;
                if (type == TypeConstants.cellButton) alignment = AlignmentConstants.cellCenterCenter;
                using (System.Drawing.Font font = PrintFont(cell.Font ?? defaultFont, type == TypeConstants.cellHyperLink ? FontStyle.Underline : FontStyle.Regular))
                    DrawText(g, text, font, fore, inner, alignment, cell.WrapText);
            }
            DrawBorders(g, BorderCell(row, col), bounds);
        }

        /// <summary>Header (top, v = 1) or footer (bottom, v = 3) text, left, centred or right.</summary>
        private static void DrawHeaderFooter(Graphics g, string text, FontData fontData, HeaderFooterAlignmentConstants alignment, int v, Rectangle r)
        {
            using (System.Drawing.Font font = PrintFont(fontData, FontStyle.Regular))
                DrawText(g, text, font, System.Drawing.Color.Black, r, (AlignmentConstants)(((int)alignment + 1) * 4 + v), false);
        }

        /// <summary>A font sized in world units, so that it prints as large as the screen shows it.</summary>
        private static System.Drawing.Font PrintFont(FontData data, FontStyle extra)
        {
            using (System.Drawing.Font font = data.ToFont())
                return new System.Drawing.Font(font.FontFamily, font.SizeInPoints * 96 / 72, font.Style | extra, GraphicsUnit.World);
        }
    }
}
