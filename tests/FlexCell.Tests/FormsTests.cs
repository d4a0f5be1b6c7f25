using System;
using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    public class FormsTests
    {
        /// <summary>Each demo window opens and its Load fills the grid.</summary>
        [Theory]
        [InlineData(typeof(frmDemo1), 0, 2, "ComboBox")]
        [InlineData(typeof(frmDemo3), 1, 2, "Appearance")]
        [InlineData(typeof(frmDemo4), 1, 1, "SupplierCode")]
        [InlineData(typeof(frmDemo5), 2, 2, "Jan")]
        [InlineData(typeof(frmDemo6), 15, 3, "ImageKey")]
        [InlineData(typeof(frmDemo7), 1, 1, "FlexCell Grid Control")]
        public void DemoOpensWithItsContent(Type formType, int row, int col, string text)
        {
            using (Form form = (Form)Activator.CreateInstance(formType))
            {
                form.Show();
                Assert.Equal(text, UI.Field<AxFlexCell.AxGrid>(form, "axGrid1").Cell(row, col).Text);
            }
        }

        [Fact]
        public void Demo2SetsRowIndexAndPageSetup()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = UI.Field<AxFlexCell.AxGrid>(form, "axGrid1");
                Assert.True(grid.DisplayRowIndex);
                Assert.Equal("Page &P Of &N", grid.PageSetup.Footer);
                Assert.Equal(16m, grid.PageSetup.HeaderFont.Size);
            }
        }

        [Fact]
        public void Demo3HidesTheHeaderRowAndMergesCategories()
        {
            using (frmDemo3 form = UI.Open<frmDemo3>())
            {
                AxFlexCell.AxGrid grid = UI.Field<AxFlexCell.AxGrid>(form, "axGrid1");
                Assert.Equal(0, grid.get_RowHeight(0));
                Assert.Equal("Image2", grid.Cell(1, 1).ImageKey);
            }
        }

        [Fact]
        public void Demo5AnchorsItsChartsOverTheData()
        {
            using (frmDemo5 form = UI.Open<frmDemo5>())
            {
                AxFlexCell.AxGrid grid = UI.Field<AxFlexCell.AxGrid>(form, "axGrid1");
                Assert.Equal(ChartTypeConstants.cellLine, grid.Chart(17, 1).ChartType);
                Assert.Equal((uint)ColorTranslator(System.Drawing.Color.Blue), grid.Cell(3, 2).ForeColor);
            }
        }

        private static int ColorTranslator(System.Drawing.Color c) { return System.Drawing.ColorTranslator.ToOle(c); }

        [Fact]
        public void MainWindowHidesItsGridAndAboutShowsTheStandIn()
        {
            using (frmMain form = UI.Open<frmMain>())
            {
                Assert.False(UI.Field<AxFlexCell.AxGrid>(form, "axGrid1").Visible);
                Assert.Contains(UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuAbout")), t => t.Contains("stand-in"));
            }
        }
    }
}
