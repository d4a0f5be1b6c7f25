// Plain stand-in for the grid control: draws a chart over its data source, as clustered columns
// or lines (the 3D types drawn like their 2D kin), with a legend and data labels.
namespace FlexCellStub
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using FlexCell;

    internal static class GridChart
    {
        private static readonly Color[] Palette = { Color.RoyalBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Teal, Color.Coral };

        internal static void Draw(GridControl grid, Graphics g, Rectangle bounds, ChartData chart)
        {
            Rectangle area = Rectangle.Inflate(bounds, -6, -6);
            using (SolidBrush white = new SolidBrush(Color.White)) g.FillRectangle(white, area);
            if (!chart.HasSource || area.Width < 20 || area.Height < 20) return;
            List<string> series, categories;
            double[,] values = Read(grid, chart, out series, out categories);
            int seriesCount = series.Count, categoryCount = categories.Count;
            if (seriesCount == 0 || categoryCount == 0) return;

            using (Font font = new Font("Arial", chart.ScaleFont ? Math.Max(6f, area.Height / 30f) : 8f))
            {
                int legendWidth = 0;
                foreach (string s in series) legendWidth = Math.Max(legendWidth, (int)g.MeasureString(s, font).Width + 20);
                Rectangle legend = new Rectangle(area.Right - legendWidth, area.Top + 4, legendWidth, seriesCount * (font.Height + 2));
                for (int s = 0; s < seriesCount; s++)
                {
                    int y = legend.Top + s * (font.Height + 2);
                    using (SolidBrush b = new SolidBrush(Palette[s % Palette.Length])) g.FillRectangle(b, legend.Left, y + 2, 10, font.Height - 4);
                    g.DrawString(series[s], font, Brushes.Black, legend.Left + 14, y);
                }
                Rectangle plot = Rectangle.FromLTRB(area.Left + 36, area.Top + 8, legend.Left - 8, area.Bottom - font.Height - 6);
                if (plot.Width < 10 || plot.Height < 10) return;

                double max = 0, min = 0;
                foreach (double v in values) { max = Math.Max(max, v); min = Math.Min(min, v); }
                if (max == min) max = min + 1;
                Func<double, float> yOf = v => (float)(plot.Bottom - (v - min) / (max - min) * plot.Height);
                g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom);
                g.DrawLine(Pens.Black, plot.Left, yOf(0), plot.Right, yOf(0));
                for (int t = 0; t <= 4; t++)
                {
                    double v = min + (max - min) * t / 4;
                    string label = Math.Round(v, 1).ToString();
                    g.DrawString(label, font, Brushes.Black, plot.Left - g.MeasureString(label, font).Width - 2, yOf(v) - font.Height / 2);
                }
                float slot = plot.Width / (float)categoryCount;
                for (int c = 0; c < categoryCount; c++)
                {
                    SizeF size = g.MeasureString(categories[c], font);
                    g.DrawString(categories[c], font, Brushes.Black, plot.Left + slot * c + (slot - size.Width) / 2, plot.Bottom + 2);
                }
                bool line = chart.ChartType == ChartTypeConstants.cellLine || chart.ChartType == ChartTypeConstants.cell3DLine;
                for (int s = 0; s < seriesCount; s++)
                    using (SolidBrush brush = new SolidBrush(Palette[s % Palette.Length]))
                    using (Pen pen = new Pen(Palette[s % Palette.Length], 2))
                    {
                        PointF? last = null;
                        for (int c = 0; c < categoryCount; c++)
                        {
                            double v = values[s, c];
                            float x, top = yOf(Math.Max(v, 0)), bottom = yOf(Math.Min(v, 0));
                            if (line)
                            {
                                PointF p = new PointF(plot.Left + slot * c + slot / 2, yOf(v));
                                if (last.HasValue) g.DrawLine(pen, last.Value, p);
                                g.FillEllipse(brush, p.X - 3, p.Y - 3, 6, 6);
                                last = p;
                                x = p.X - 8;
                            }
                            else
                            {
                                float width = slot * 0.8f / seriesCount;
                                x = plot.Left + slot * c + slot * 0.1f + width * s;
                                g.FillRectangle(brush, x, top, Math.Max(1, width - 1), Math.Max(1, bottom - top));
                            }
                            if (chart.DisplayDataLabels)
                                g.DrawString(v.ToString(), font, Brushes.Black, x, top - font.Height);
                        }
                    }
            }
        }

        /// <summary>
        /// Reads the source block. A first row or column of texts gives the names; PlotBy rows
        /// makes each row a series, PlotBy columns each column.
        /// </summary>
        internal static double[,] Read(GridControl grid, ChartData chart, out List<string> series, out List<string> categories)
        {
            Block b = chart.Source;
            Func<int, int, string> text = (r, c) => grid.Valid(r, c) ? grid.CellAt(r, c).Text : "";
            double dummy;
            bool headerRow = b.Row2 > b.Row1 && !GridControl.TryNumber(text(b.Row1, b.Col2), out dummy);
            bool headerCol = b.Col2 > b.Col1 && !GridControl.TryNumber(text(b.Row2, b.Col1), out dummy);
            int r0 = b.Row1 + (headerRow ? 1 : 0), c0 = b.Col1 + (headerCol ? 1 : 0);
            List<string> rowNames = new List<string>(), colNames = new List<string>();
            for (int r = r0; r <= b.Row2; r++) rowNames.Add(headerCol ? text(r, b.Col1) : (r - r0 + 1).ToString());
            for (int c = c0; c <= b.Col2; c++) colNames.Add(headerRow ? text(b.Row1, c) : (c - c0 + 1).ToString());
            bool byRow = chart.PlotBy == PlotTypeConstants.cellRows;
            series = byRow ? rowNames : colNames;
            categories = byRow ? colNames : rowNames;
            double[,] values = new double[series.Count, categories.Count];
            for (int s = 0; s < series.Count; s++)
                for (int c = 0; c < categories.Count; c++)
                {
                    double v;
                    GridControl.TryNumber(byRow ? text(r0 + s, c0 + c) : text(r0 + c, c0 + s), out v);
                    values[s, c] = v;
                }
            return values;
        }
    }
}
