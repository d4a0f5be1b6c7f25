/*
 * Opens two demo forms through UI.Open, so their Load handlers run, then reads their private grid
 * fields by reflection to check what Load set and that the About menu item opens a modal window.
 */
using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    public class FormsTests
    {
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
        public void MainWindowHidesItsGridAndAboutShowsABox()
        {
            using (frmMain form = UI.Open<frmMain>())
            {
                Assert.False(UI.Field<AxFlexCell.AxGrid>(form, "axGrid1").Visible);
                // Answering closes each new modal window with OK and returns one entry per window,
                // so Assert.Single requires exactly one box.
                Assert.Single(UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuAbout")));
            }
        }
    }
}
