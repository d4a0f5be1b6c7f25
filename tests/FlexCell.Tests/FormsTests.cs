using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    public class FormsTests
    {
        [Fact]
        public void Demo1OpensWithItsColumnTypes()
        {
            using (frmDemo1 form = UI.Open<frmDemo1>())
            {
                AxFlexCell.AxGrid grid = UI.Field<AxFlexCell.AxGrid>(form, "axGrid1");
                Assert.Equal(7, grid.Cols);
                Assert.Equal("ComboBox", grid.Cell(0, 2).Text);
                Assert.Equal(TypeConstants.cellCalendar, grid.Column(4).CellType);
            }
        }
    }
}
