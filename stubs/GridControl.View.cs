// Plain stand-in for the grid control: the view. Paints the visible cells, charts and scroll bars.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Windows.Forms;
    using FlexCell;

    public partial class GridControl
    {
        internal int topRow = 1, leftCol = 1;
        internal HScrollBar hScroll;
        internal VScrollBar vScroll;
        private ScrollBarsConstants scrollBars = ScrollBarsConstants.cellScrollBarBoth;
        private bool refreshing;

        private void InitView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            hScroll = new HScrollBar { Visible = false };
            vScroll = new VScrollBar { Visible = false };
            hScroll.Scroll += (s, e) => ScrollTo(topRow, hScroll.Value);
            vScroll.Scroll += (s, e) => ScrollTo(vScroll.Value, leftCol);
            Controls.Add(hScroll);
            Controls.Add(vScroll);
            InitInput();
        }

        public ScrollBarsConstants ScrollBars
        {
            get { return scrollBars; }
            set { scrollBars = value; Changed(); }
        }

        /// <summary>The area the cells use, less the scroll bars.</summary>
        internal Rectangle CellArea
        {
            get
            {
                Rectangle r = ClientRectangle;
                if (vScroll != null && vScroll.Visible) r.Width -= vScroll.Width;
                if (hScroll != null && hScroll.Visible) r.Height -= hScroll.Height;
                return r;
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            UpdateScrollBars();
        }

        internal void UpdateScrollBars()
        {
            if (vScroll == null) return;
            bool wantV = scrollBars == ScrollBarsConstants.cellScrollBarVertical || scrollBars == ScrollBarsConstants.cellScrollBarBoth;
            bool wantH = scrollBars == ScrollBarsConstants.cellScrollBarHorizontal || scrollBars == ScrollBarsConstants.cellScrollBarBoth;
            topRow = Math.Max(1, Math.Min(topRow, Math.Max(1, rows.Count - 1)));
            leftCol = Math.Max(1, Math.Min(leftCol, Math.Max(1, cols.Count - 1)));
            vScroll.Visible = wantV && rows.Count > 2;
            hScroll.Visible = wantH && cols.Count > 2;
            vScroll.SetBounds(ClientSize.Width - vScroll.Width, 0, vScroll.Width, Math.Max(0, ClientSize.Height - (hScroll.Visible ? hScroll.Height : 0)));
            hScroll.SetBounds(0, ClientSize.Height - hScroll.Height, Math.Max(0, ClientSize.Width - (vScroll.Visible ? vScroll.Width : 0)), hScroll.Height);
            vScroll.Minimum = 1; vScroll.Maximum = Math.Max(1, rows.Count - 1); vScroll.LargeChange = 1; vScroll.SmallChange = 1;
            hScroll.Minimum = 1; hScroll.Maximum = Math.Max(1, cols.Count - 1); hScroll.LargeChange = 1; hScroll.SmallChange = 1;
            vScroll.Value = Math.Min(Math.Max(topRow, vScroll.Minimum), vScroll.Maximum);
            hScroll.Value = Math.Min(Math.Max(leftCol, hScroll.Minimum), hScroll.Maximum);
        }

        internal void ScrollTo(int row, int col)
        {
            row = Math.Max(1, Math.Min(row, Math.Max(1, rows.Count - 1)));
            col = Math.Max(1, Math.Min(col, Math.Max(1, cols.Count - 1)));
            if (row == topRow && col == leftCol) return;
            topRow = row; leftCol = col;
            UpdateScrollBars();
            Invalidate();
            Fire(s => s.Scroll());
        }

        internal void EnsureVisible(int row, int col)
        {
            int top = topRow, left = leftCol;
            if (row >= 1 && row < top) top = row;
            if (col >= 1 && col < left) left = col;
            Rectangle area = CellArea;
            while (row > top && RowTop(row) + rows[row].Height > area.Bottom) top++;
            while (col > left && ColLeft(col) + cols[col].Width > area.Right) left++;
            ScrollTo(top, left);
        }

        /// <summary>Top of a row on screen; rows above the scrolled top lie above the fixed row.</summary>
        internal int RowTop(int row)
        {
            if (row <= 0) return 0;
            int y = rows[0].Height;
            if (row >= topRow) { for (int r = topRow; r < row; r++) y += rows[r].Height; }
            else { for (int r = row; r < topRow; r++) y -= rows[r].Height; }
            return y;
        }

        internal int ColLeft(int col)
        {
            if (col <= 0) return 0;
            int x = cols[0].Width;
            if (col >= leftCol) { for (int c = leftCol; c < col; c++) x += cols[c].Width; }
            else { for (int c = col; c < leftCol; c++) x -= cols[c].Width; }
            return x;
        }

        /// <summary>The screen rectangle of a cell, or of the merged block it lies in.</summary>
        internal Rectangle CellBounds(int row, int col)
        {
            Block? m = MergeAt(row, col);
            Block b = m ?? new Block(row, col, row, col);
            int x = ColLeft(b.Col1), y = RowTop(b.Row1), w = 0, h = 0;
            for (int c = b.Col1; c <= b.Col2; c++) w += cols[c].Width;
            for (int r = b.Row1; r <= b.Row2; r++) h += rows[r].Height;
            return new Rectangle(x, y, w, h);
        }

        /// <summary>The cell under a point, or false outside the cells.</summary>
        internal bool HitTest(Point p, out int row, out int col)
        {
            row = col = -1;
            Rectangle area = CellArea;
            if (!area.Contains(p)) return false;
            int y = 0;
            for (int r = 0; r < rows.Count; r = r == 0 ? topRow : r + 1)
            {
                if (r >= rows.Count) break;
                if (p.Y >= y && p.Y < y + rows[r].Height) { row = r; break; }
                y += rows[r].Height;
                if (y > area.Bottom) break;
            }
            int x = 0;
            for (int c = 0; c < cols.Count; c = c == 0 ? leftCol : c + 1)
            {
                if (c >= cols.Count) break;
                if (p.X >= x && p.X < x + cols[c].Width) { col = c; break; }
                x += cols[c].Width;
                if (x > area.Right) break;
            }
            if (row < 0 || col < 0) return false;
            Block? m = MergeAt(row, col);
            if (m.HasValue) { row = m.Value.Row1; col = m.Value.Col1; }
            return true;
        }

        internal TypeConstants TypeOf(int row, int col)
        {
            if (row == 0 || col == 0) return TypeConstants.cellTextBox;
            TypeConstants t = rows[row].Cells[col].CellType;
            return t == TypeConstants.cellDefault ? cols[col].CellType : t;
        }

        /// <summary>The text the grid shows: the cell's own, or what a GetCellText handler gives.</summary>
        internal string DisplayText(int row, int col)
        {
            string text = rows[row].Cells[col].Text;
            bool changed = false;
            foreach (__Grid sink in Sinks.ToArray())
            {
                string t = text;
                bool c = changed;
                sink.GetCellText(row, col, ref t, ref c);
                if (c) { text = t; changed = true; }
            }
            if (col == 0 && row > 0 && DisplayRowIndex && text.Length == 0) text = row.ToString();
            return text ?? "";
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!autoRedraw && !refreshing) return;
            Graphics g = e.Graphics;
            Rectangle area = CellArea;
            using (SolidBrush bkg = new SolidBrush(Color(backColorBkg))) g.FillRectangle(bkg, ClientRectangle);
            if (rows.Count == 0 || cols.Count == 0) return;
            g.SetClip(area);
            List<int> visibleRows = new List<int>(), visibleCols = new List<int>();
            for (int r = 0, y = 0; r < rows.Count && y < area.Bottom; r = r == 0 ? topRow : r + 1) { visibleRows.Add(r); y += rows[r].Height; if (r == 0 && topRow >= rows.Count) break; }
            for (int c = 0, x = 0; c < cols.Count && x < area.Right; c = c == 0 ? leftCol : c + 1) { visibleCols.Add(c); x += cols[c].Width; if (c == 0 && leftCol >= cols.Count) break; }
            HashSet<long> drawnMerges = new HashSet<long>();
            // Scrolled cells first, then the fixed row and column over them.
            for (int pass = 0; pass < 2; pass++)
                foreach (int r in visibleRows)
                    foreach (int c in visibleCols)
                    {
                        bool isFixed = r == 0 || c == 0;
                        if (isFixed != (pass == 1)) continue;
                        if (rows[r].Height <= 0 || cols[c].Width <= 0) continue;
                        Block? m = MergeAt(r, c);
                        int dr = r, dc = c;
                        if (m.HasValue)
                        {
                            if (!drawnMerges.Add(Key(m.Value.Row1, m.Value.Col1))) continue;
                            dr = m.Value.Row1; dc = m.Value.Col1;
                        }
                        Rectangle bounds = CellBounds(dr, dc);
                        if (!isFixed) g.SetClip(Rectangle.FromLTRB(cols[0].Width, rows[0].Height, area.Right, area.Bottom));
                        DrawCell(g, dr, dc, bounds);
                        g.SetClip(area);
                    }
            g.SetClip(Rectangle.FromLTRB(cols[0].Width, rows[0].Height, area.Right, area.Bottom));
            foreach (KeyValuePair<long, ChartData> pair in charts)
            {
                int r = (int)(pair.Key >> 32), c = (int)(pair.Key & 0xFFFFFFFF);
                if (Valid(r, c)) GridChart.Draw(this, g, CellBounds(r, c), pair.Value);
            }
            g.ResetClip();
        }

        private void DrawCell(Graphics g, int row, int col, Rectangle bounds)
        {
            CellData cell = rows[row].Cells[col];
            bool isFixed = row == 0 || col == 0;
            bool selected = !isFixed && selection.Contains(row, col) && !(row == activeRow && col == activeCol);
            Color back;
            if (isFixed)
                back = Color((row == 0 && col >= selection.Col1 && col <= selection.Col2 && col > 0) || (col == 0 && row >= selection.Row1 && row <= selection.Row2 && row > 0) ? backColorFixedSel : backColorFixed);
            else
                back = Color(BackOf(row, col));
            if (selected && SelectionMode != SelectionModeContrants.cellSelectionNone)
                back = System.Drawing.Color.FromArgb((back.R + SystemColors.Highlight.R) / 2, (back.G + SystemColors.Highlight.G) / 2, (back.B + SystemColors.Highlight.B) / 2);
            using (SolidBrush b = new SolidBrush(back)) g.FillRectangle(b, bounds);

            // Grid lines on the right and bottom of every cell.
            using (Pen pen = new Pen(isFixed ? SystemColors.ControlDark : Color(gridColor)))
            {
                g.DrawLine(pen, bounds.Right - 1, bounds.Top, bounds.Right - 1, bounds.Bottom - 1);
                g.DrawLine(pen, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1);
            }

            Rectangle inner = Rectangle.Inflate(bounds, -2, -1);
            TypeConstants type = TypeOf(row, col);
            string text = DisplayText(row, col);
            FontData fontData = cell.Font ?? defaultFont;
            Color fore = cell.ForeColor.HasValue ? Color(cell.ForeColor.Value) : SystemColors.WindowText;
            AlignmentConstants alignment = AlignmentOf(row, col);

            System.Drawing.Image picture;
            if (cell.ImageKey.Length > 0 && images.TryGetValue(cell.ImageKey, out picture))
                DrawPicture(g, picture, inner, alignment);

            using (System.Drawing.Font font = fontData.ToFont(type == TypeConstants.cellHyperLink ? FontStyle.Underline : 0))
            {
                switch (type)
                {
                    case TypeConstants.cellCheckBox:
                        DrawCheck(g, inner, text);
                        break;
                    case TypeConstants.cellButton:
                        ControlPaint.DrawButton(g, inner, ButtonState.Normal);
                        TextRenderer.DrawText(g, text, font, inner, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
                        break;
                    default:
                        DrawText(g, text, font, type == TypeConstants.cellHyperLink ? System.Drawing.Color.Blue : fore, inner, alignment, cell.WrapText);
                        if ((type == TypeConstants.cellComboBox || type == TypeConstants.cellCalendar) && row == activeRow && col == activeCol)
                        {
                            Rectangle arrow = new Rectangle(bounds.Right - 17, bounds.Top + 1, 16, Math.Max(4, bounds.Height - 3));
                            ControlPaint.DrawComboButton(g, arrow, ButtonState.Normal);
                        }
                        break;
                }
            }

            if (isFixed && row == 0 && col > 0 && AllowUserSort)
                DrawSortIndicator(g, bounds, cols[col].UserSortIndicator);

            DrawBorders(g, BorderCell(row, col), bounds);

            if (!isFixed && row == activeRow && col == activeCol && DisplayFocusRect)
                using (Pen focus = new Pen(SystemColors.WindowText) { DashStyle = DashStyle.Dot })
                    g.DrawRectangle(focus, bounds.Left, bounds.Top, bounds.Width - 2, bounds.Height - 2);
        }

        /// <summary>A scrolled cell's back colour: its own, or BackColor1 and BackColor2 by turns.</summary>
        internal uint BackOf(int row, int col)
        {
            return rows[row].Cells[col].BackColor ?? (row % 2 == 1 ? backColor1 : backColor2);
        }

        /// <summary>A cell's alignment: its own, else centred in the fixed row, else its column's.</summary>
        internal AlignmentConstants AlignmentOf(int row, int col)
        {
            return rows[row].Cells[col].Alignment ?? (row == 0 ? AlignmentConstants.cellCenterCenter : cols[col].Alignment);
        }

        /// <summary>A check box cell shows checked for "1" or "true".</summary>
        internal static bool IsChecked(string text)
        {
            return text == "1" || string.Equals(text, "true", StringComparison.OrdinalIgnoreCase);
        }

        internal static void DrawCheck(Graphics g, Rectangle inner, string text)
        {
            Rectangle box = new Rectangle(inner.Left + (inner.Width - 13) / 2, inner.Top + (inner.Height - 13) / 2, 13, 13);
            ControlPaint.DrawCheckBox(g, box, IsChecked(text) ? ButtonState.Checked | ButtonState.Flat : ButtonState.Flat);
        }

        private static void DrawPicture(Graphics g, System.Drawing.Image picture, Rectangle r, AlignmentConstants alignment)
        {
            int h = (int)alignment / 4, v = (int)alignment % 4;
            if (alignment == AlignmentConstants.cellGeneralGeneral) { g.DrawImage(picture, r); return; }
            int w = Math.Min(picture.Width, r.Width), ht = Math.Min(picture.Height, r.Height);
            int x = h == 2 ? r.Left + (r.Width - w) / 2 : h == 3 ? r.Right - w : r.Left;
            int y = v == 1 ? r.Top : v == 3 ? r.Bottom - ht : r.Top + (r.Height - ht) / 2;
            g.DrawImage(picture, new Rectangle(x, y, w, ht));
        }

        internal static void DrawText(Graphics g, string text, System.Drawing.Font font, Color color, Rectangle r, AlignmentConstants alignment, bool wrap)
        {
            if (string.IsNullOrEmpty(text)) return;
            int h = (int)alignment / 4, v = (int)alignment % 4;
            double number;
            if (h == 0) h = TryNumber(text, out number) ? 3 : 1;
            using (StringFormat format = new StringFormat())
            {
                format.Alignment = h == 2 ? StringAlignment.Center : h == 3 ? StringAlignment.Far : StringAlignment.Near;
                format.LineAlignment = v == 1 ? StringAlignment.Near : v == 3 ? StringAlignment.Far : StringAlignment.Center;
                if (!wrap) { format.FormatFlags |= StringFormatFlags.NoWrap; format.Trimming = StringTrimming.None; }
                using (SolidBrush brush = new SolidBrush(color)) g.DrawString(text, font, brush, r, format);
                if (!font.Underline) return;
                // Mono's own underline is a fraction of a pixel thick, and lost where the text lands between pixels.
                format.SetMeasurableCharacterRanges(new[] { new CharacterRange(0, text.Length) });
                using (Region region = g.MeasureCharacterRanges(text, font, r, format)[0])
                using (Pen pen = new Pen(color, font.GetHeight(g) / 16))
                    foreach (RectangleF line in region.GetRegionScans(new Matrix()))
                        g.DrawLine(pen, line.Left, line.Bottom - line.Height / 7, line.Right, line.Bottom - line.Height / 7);
            }
        }

        private static void DrawSortIndicator(Graphics g, Rectangle bounds, SortIndicatorConstants indicator)
        {
            if (indicator != SortIndicatorConstants.cellSortIndicatorAscending && indicator != SortIndicatorConstants.cellSortIndicatorDescending) return;
            int x = bounds.Right - 12, y = bounds.Top + bounds.Height / 2;
            Point[] triangle = indicator == SortIndicatorConstants.cellSortIndicatorAscending
                ? new[] { new Point(x, y + 3), new Point(x + 8, y + 3), new Point(x + 4, y - 3) }
                : new[] { new Point(x, y - 3), new Point(x + 8, y - 3), new Point(x + 4, y + 3) };
            g.FillPolygon(Brushes.DimGray, triangle);
        }

        /// <summary>
        /// The borders a cell shows: a merged block takes its right and bottom edges from the cells
        /// on those sides.
        /// </summary>
        internal CellData BorderCell(int row, int col)
        {
            CellData cell = rows[row].Cells[col];
            Block? m = MergeAt(row, col);
            if (!m.HasValue) return cell;
            CellData shown = cell.Clone();
            shown.Borders[1] = rows[row].Cells[m.Value.Col2].Borders[1];
            shown.Borders[3] = rows[m.Value.Row2].Cells[col].Borders[3];
            return shown;
        }

        private void DrawBorders(Graphics g, CellData cell, Rectangle b)
        {
            Color color = Color(cellBorderColor);
            DrawEdge(g, cell.Borders[0], color, b.Left, b.Top, b.Left, b.Bottom - 1);
            DrawEdge(g, cell.Borders[1], color, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1);
            DrawEdge(g, cell.Borders[2], color, b.Left, b.Top, b.Right - 1, b.Top);
            DrawEdge(g, cell.Borders[3], color, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1);
            DrawEdge(g, cell.Borders[6], color, b.Left, b.Bottom - 1, b.Right - 1, b.Top);
            DrawEdge(g, cell.Borders[7], color, b.Left, b.Top, b.Right - 1, b.Bottom - 1);
        }

        internal static void DrawEdge(Graphics g, LineStyleConstants style, Color color, int x1, int y1, int x2, int y2)
        {
            if (style == LineStyleConstants.cellNone) return;
            using (Pen pen = new Pen(color, style == LineStyleConstants.cellThick ? 2 : 1))
            {
                if (style == LineStyleConstants.cellDot) pen.DashStyle = DashStyle.Dot;
                g.DrawLine(pen, x1, y1, x2, y2);
            }
        }
    }
}
