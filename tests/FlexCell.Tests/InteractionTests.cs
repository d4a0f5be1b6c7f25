/*
 * Drives demo grids as a user would and checks what their handlers do with the input. UI.ClickCell
 * and UI.Type call the grid window's own mouse and key handlers, UI.Answering closes and records
 * the message boxes those handlers open, and UI.Sink calls the event interface directly to read
 * cell text the form supplies. Each test opens a fresh form, so no state carries between tests.
 */
using System.Linq;
using System.Windows.Forms;
using AxFlexCell;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    public class InteractionTests
    {
        [Fact]
        public void Demo4MaskAndMaxLengthRefuseKeystrokes()
        {
            using (frmDemo4 form = UI.Open<frmDemo4>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                // Column 3 is the length column; selecting it first puts the typed keys into that
                // cell.
                UI.ClickCell(grid, 1, 3);
                // Of the five keystrokes in 12a34, the test expects two refusals, each shown as a
                // box, and only 123 to reach the cell.
                var shown = UI.Answering(DialogResult.OK, () => UI.Type(grid, "12a34", Keys.Enter));
                Assert.Equal(2, shown.Count);
                Assert.Equal("123", grid.Cell(1, 3).Text);
                UI.ClickCell(grid, 1, 1);
                // In the name column the refused # raises one box mentioning the field name, and
                // the other characters give Fax2.
                Assert.Contains("Field name", Assert.Single(UI.Answering(DialogResult.OK, () => UI.Type(grid, "Fax#2", Keys.Enter))));
                Assert.Equal("Fax2", grid.Cell(1, 1).Text);
            }
        }

        [Fact]
        public void Demo4LeaveCellKeepsDuplicateNamesAndUnknownTypes()
        {
            using (frmDemo4 form = UI.Open<frmDemo4>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                UI.ClickCell(grid, 1, 1);
                // The box from tel keeps the active cell on row 1 instead of letting Enter move
                // on.
                Assert.Single(UI.Answering(DialogResult.OK, () => UI.Type(grid, "tel", Keys.Enter)));
                Assert.Equal(1, grid.ActiveCell.Row);
                UI.Type(grid, "Code", Keys.Tab);
                // Tab after Code reaches the type column, where the unknown type var raises one
                // box but stays in the cell as typed.
                Assert.Single(UI.Answering(DialogResult.OK, () => UI.Type(grid, "var", Keys.Tab)));
                Assert.Equal("var", grid.ActiveCell.Text);
            }
        }

        [Fact]
        public void Demo4EditingTheLastRowAppendsARow()
        {
            using (frmDemo4 form = UI.Open<frmDemo4>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                // SetFocus selects the cell directly; ClickCell works only on the unscrolled grid,
                // and row 29 may lie out of view.
                grid.Cell(29, 1).SetFocus();
                UI.Type(grid, "Extra");
                // No Enter is pressed, so the text alone must grow the grid, here to 31 rows.
                Assert.Equal(31, grid.Rows);
            }
        }

        [Fact]
        public void Demo4TypeChangeSetsDefaultLength()
        {
            using (frmDemo4 form = UI.Open<frmDemo4>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                UI.ClickCell(grid, 1, 2);
                // Enter moves down a row, so the second type lands in row 2 and its default length
                // shows in row 2, column 3.
                UI.Type(grid, "char", Keys.Enter);
                Assert.Equal("5", grid.Cell(1, 3).Text);
                UI.Type(grid, "int", Keys.Enter);
                Assert.Equal("4", grid.Cell(2, 3).Text);
            }
        }

        [Fact]
        public void Demo3CategoryClickCollapsesAndExpands()
        {
            using (frmDemo3 form = UI.Open<frmDemo3>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                // Row heights come from the underlying control, which AxGrid keeps in its ocx
                // field.
                _Grid ocx = UI.Field<_Grid>(grid, "ocx");
                UI.ClickCell(grid, 1, 1);
                // The first click on the category cell collapses its group by giving row 2 a
                // height of zero.
                Assert.Equal(0, ocx.get_RowHeight(2));
                UI.ClickCell(grid, 1, 1);
                // A second click expands it again, restoring rows such as row 9 to a height of 18.
                Assert.Equal(18, ocx.get_RowHeight(9));
            }
        }

        [Fact]
        public void Demo3ButtonClickWritesTheClickedCell()
        {
            using (frmDemo3 form = UI.Open<frmDemo3>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                // Emptying the cell first means any text found afterwards can only have come from
                // the click handler.
                grid.Cell(6, 3).Text = "";
                UI.ClickCell(grid, 6, 3);
                Assert.Equal("&HFFFFFF", grid.Cell(6, 3).Text);
            }
        }

        [Fact]
        public void Demo5LeaveCellRecoloursTheEditedValue()
        {
            using (frmDemo5 form = UI.Open<frmDemo5>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                UI.ClickCell(grid, 3, 2);
                UI.Type(grid, "100", Keys.Down);
                // Down leaves the cell, which runs the leave-cell handler that sets the colour for
                // the value 100.
                Assert.Equal(0u, grid.Cell(3, 2).ForeColor);
            }
        }

        [Fact]
        public void Demo7AmountFollowsItsRowThroughHeaderSorts()
        {
            using (frmDemo7 form = UI.Open<frmDemo7>())
            {
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                string amount = "";
                bool changed = false;
                // A click on header row 0 sorts by column 2; column 5 is read through the
                // GetCellText event, since its text is supplied by the form rather than stored in
                // the cell.
                UI.ClickCell(grid, 0, 2);
                UI.Sink(grid).GetCellText(1, 5, ref amount, ref changed);
                Assert.Equal("389", amount);
                // A second click on the same header reverses the order, so row 1 now holds a
                // different record, 320 instead of 389.
                UI.ClickCell(grid, 0, 2);
                UI.Sink(grid).GetCellText(1, 5, ref amount, ref changed);
                Assert.Equal("320", amount);
                // Amount starts descending and sorts by the computed text.
                UI.ClickCell(grid, 0, 5);
                double[] amounts = new double[8];
                // Rows 1 to 8 are read into amounts; comparing them with a descending copy proves
                // the order.
                for (int r = 1; r <= 8; r++)
                {
                    UI.Sink(grid).GetCellText(r, 5, ref amount, ref changed);
                    amounts[r - 1] = double.Parse(amount);
                }
                Assert.Equal(amounts.OrderByDescending(a => a), amounts);
            }
        }
    }
}
