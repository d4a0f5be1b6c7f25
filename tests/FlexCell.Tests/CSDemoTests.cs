/*
 * Drives the C# demo's forms through their menu items and checks the grid each item changes, as a
 * user would see it. UI.Open creates a form and UI.Click fires a named menu item. UI.Answering
 * runs an action and closes each window it shows with the given result, first calling an optional
 * callback on that window, and returns the windows' texts. Assertions read each form's axGrid1
 * field, so they look at the same control the menu handlers change.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    /// <summary>The C# demo's menu items and dialogs, run as a user runs them.</summary>
    public class CSDemoTests
    {
        /// <summary>
        /// Reads the private axGrid1 field by name, so renaming that field on a demo form breaks
        /// every test that uses this helper.
        /// </summary>
        private static AxFlexCell.AxGrid Grid(Form form) { return UI.Field<AxFlexCell.AxGrid>(form, "axGrid1"); }

        /// <summary>
        /// Matches the exact type, not subclasses, and returns null when no such window is open;
        /// the demo test uses that null to tell whether the demo window exists yet.
        /// </summary>
        private static Form OpenForm(Type type)
        {
            foreach (Form f in Application.OpenForms)
                if (f.GetType() == type) return f;
            return null;
        }

        /// <summary>Each Demo item shows its message, then its window, with the grid filling it and its Load's content.</summary>
        [Theory]
        [InlineData("mnuDemo1", typeof(frmDemo1), 0, 2, "ComboBox")]
        [InlineData("mnuDemo2", typeof(frmDemo2), 1, 1, "")]
        [InlineData("mnuDemo3", typeof(frmDemo3), 1, 2, "Appearance")]
        [InlineData("mnuDemo4", typeof(frmDemo4), 1, 1, "SupplierCode")]
        [InlineData("mnuDemo5", typeof(frmDemo5), 2, 2, "Jan")]
        [InlineData("mnuDemo6", typeof(frmDemo6), 15, 3, "ImageKey")]
        [InlineData("mnuDemo7", typeof(frmDemo7), 1, 1, "FlexCell Grid Control")]
        public void DemoItemShowsItsMessageThenItsWindow(string item, Type formType, int row, int col, string text)
        {
            using (frmMain main = UI.Open<frmMain>())
            {
                // Starts true, so the assert below fails unless the callback ran and found no demo
                // window while the message was up.
                bool shownBeforeAnswer = true;
                // The callback runs on the message box before it is answered; if the demo window
                // had been shown first, OpenForm would already find it.
                List<string> seen = UI.Answering(DialogResult.OK, () => UI.Click(main, item), f => shownBeforeAnswer = OpenForm(formType) != null);
                using (Form demo = OpenForm(formType))
                {
                    // Exactly one window must be answered: the message, whose text starts with the
                    // demo title followed by a bar.
                    Assert.StartsWith("FlexCell Grid Control C# Demo|", Assert.Single(seen));
                    Assert.False(shownBeforeAnswer);
                    Assert.True(demo.Visible);
                    // The grid must cover the whole client area, not just sit inside it.
                    Assert.Equal(demo.ClientRectangle, Grid(demo).Bounds);
                    // Each data row names a cell filled by the form's Load; for example, frmDemo6
                    // must show ImageKey at row 15, column 3, and frmDemo2's blank text expects
                    // cell 1,1 empty.
                    Assert.Equal(text, Grid(demo).Cell(row, col).Text);
                }
            }
        }

        [Theory]
        [InlineData(typeof(frmMain))]
        [InlineData(typeof(frmDemo1))]
        public void ExitClosesTheWindow(Type formType)
        {
            // Created by reflection so one test covers both forms; there is no using, because
            // mnuQuit itself must dispose the form.
            Form form = (Form)Activator.CreateInstance(formType);
            form.Show();
            UI.Click(form, "mnuQuit");
            // IsDisposed shows that the quit item closed the form rather than only hiding it.
            Assert.True(form.IsDisposed);
        }

        [Fact]
        public void Demo1ShowsSixCellTypesAndAddsDataThenSaysOK()
        {
            using (frmDemo1 form = UI.Open<frmDemo1>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                // Columns 1 to 6 go into slots 0 to 5, so the expected order runs text box, combo,
                // check box, calendar, button, hyperlink.
                TypeConstants[] types = new TypeConstants[6];
                for (int c = 1; c <= 6; c++) types[c - 1] = grid.Column(c).CellType;
                Assert.Equal(new[] { TypeConstants.cellTextBox, TypeConstants.cellComboBox, TypeConstants.cellCheckBox, TypeConstants.cellCalendar, TypeConstants.cellButton, TypeConstants.cellHyperLink }, types);
                // Adding data ends with one message containing OK.; the grid then counts 2000
                // rows, and row 1999, the highest index under that count, holds its own number in
                // column 1.
                Assert.Contains("OK.", Assert.Single(UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuAddItem"))));
                Assert.Equal(2000, grid.Rows);
                Assert.Equal("Row 1999", grid.Cell(1999, 1).Text);
                Assert.Equal("http://www.sample-site.example", grid.Cell(1999, 6).Text);
            }
        }

        /// <summary>Page Setup opens on the grid's settings; OK writes the user's changes back, Cancel drops them.</summary>
        [Theory]
        [InlineData(DialogResult.OK)]
        [InlineData(DialogResult.Cancel)]
        public void PageSetupLoadsTheGridsSettingsAndOKWritesThemBack(DialogResult answer)
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                // The PageSetup object is taken before the dialog opens, so the asserts read what
                // the dialog wrote back to the grid.
                PageSetup setup = Grid(form).PageSetup;
                string loaded = null;
                // Everything in this callback runs while the dialog is open, before UI.Answering
                // closes it with the test's answer.
                UI.Answering(answer, () => UI.Click(form, "mnuPageSetup"), f =>
                {
                    frmPageSetup dialog = (frmPageSetup)f;
                    // Records the starting values before any edit, joined by bars: header text,
                    // footer alignment, header font size and the portrait choice.
                    loaded = dialog.txtHeader.Text + "|" + dialog.cboFooterAlign.Text + "|" + dialog.txtHeader.Font.Size + "|" + dialog.optPortrait.Checked;
                    dialog.txtHeader.Text = "Report";
                    dialog.optLandscape.Checked = true;
                    // Index 2 of the header alignment list is expected below as cellRight.
                    dialog.cboHeaderAlign.SelectedIndex = 2;
                    UI.Field<NumericUpDown>(dialog, "nudTopMargin").Value = 4;
                    UI.Field<TabControl>(dialog, "TabControl1").SelectedIndex = 2;
                    // The nested Answering accepts the font dialog the button opens, after its
                    // font is set to Arial 20, so with OK the header size goes from 16 to 20.
                    UI.Answering(DialogResult.OK, () => dialog.btnSetHeaderFont.PerformClick(), d => UI.Field<FontDialog>(dialog, "fontDialog1").Font = new Font("Arial", 20));
                    // On OK the dialog's own button is pressed so its handler writes the values;
                    // on Cancel no button is pressed and the outer answer closes the dialog.
                    if (answer == DialogResult.OK) UI.Field<Button>(dialog, "btnOK").PerformClick();
                });
                bool ok = answer == DialogResult.OK;
                Assert.Equal("FlexCell Studio|Right|16|True", loaded);
                Assert.Equal(ok ? "Report" : "FlexCell Studio", setup.Header);
                Assert.Equal(ok ? OrientationConstants.cellLandscape : OrientationConstants.cellPortrait, setup.Orientation);
                Assert.Equal(ok ? HeaderFooterAlignmentConstants.cellRight : HeaderFooterAlignmentConstants.cellLeft, setup.HeaderAlignment);
                // The top margin goes from 3 to 4 only with OK; paper size is never edited and
                // stays A4 in both cases.
                Assert.Equal(ok ? 4f : 3f, setup.TopMargin);
                Assert.Equal(ok ? 20m : 16m, setup.HeaderFont.Size);
                Assert.Equal(PaperSizeConstants.cellPaperA4, setup.PaperSize);
            }
        }

        [Fact]
        public void ColorItemsTakeTheColorDialogsPick()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                ColorDialog dialog = UI.Field<ColorDialog>(form, "colorDialog1");
                // Selecting 1,1 to 2,2 first makes the color items act on that block, so cell 2,2
                // inside it is checked.
                grid.Range(1, 1, 2, 2).Selected();
                UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuSetTextColor"), f => dialog.Color = Color.Red);
                // Blue is set but the dialog is cancelled, so the back color must stay as it was.
                UI.Answering(DialogResult.Cancel, () => UI.Click(form, "mnuSetBkColor"), f => dialog.Color = Color.Blue);
                // 0x0000FF is red with red stored in the low byte; the back color stays white,
                // 0xFFFFFF.
                Assert.Equal(0x0000FFu, grid.Cell(2, 2).ForeColor);
                Assert.Equal(0xFFFFFFu, grid.Range(2, 2, 2, 2).BackColor);
            }
        }

        /// <summary>Alignment, font, wrap and lock items format the selection; bold, italic and underline toggle.</summary>
        [Fact]
        public void FormatItemsFormatTheSelection()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                grid.Range(1, 1, 2, 2).Selected();
                // mnuSetFontItalic is clicked twice, so the toggle turns italic on and off again,
                // which is why Italic is expected false while bold and underline are true.
                foreach (string item in new[] { "mnuSetAlignment_RightBottom", "mnuSetFontName_CourierNew", "menuItem45", "mnuSetFontBold", "mnuSetFontItalic", "mnuSetFontItalic", "mnuSetFontUnderline", "mnuSetWrapText", "mnuLock" })
                    UI.Click(form, item);
                Cell cell = grid.Cell(2, 2);
                Assert.Equal(AlignmentConstants.cellRightBottom, cell.Alignment);
                Assert.Equal(new object[] { "Courier New", 24m, true, false, true, true, true }, new object[] { cell.Font.Name, cell.Font.Size, cell.Font.Bold, cell.Font.Italic, cell.Font.Underline, cell.WrapText, grid.Selection.Locked });
                UI.Click(form, "mnuCancelWrapText");
                UI.Click(form, "mnuUnLock");
                // Both undo items must clear their flags; either one left set fails the combined
                // check.
                Assert.False(cell.WrapText || grid.Selection.Locked);
            }
        }

        /// <summary>An outer border and a merge shape the selected block; unmerge and remove undo them.</summary>
        [Fact]
        public void BorderAndMergeItemsShapeTheSelection()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                // A 2x2 block from 2,2 to 3,3; cell 3,3 sits on the block's right edge, so the
                // thick outer border must show there.
                grid.Range(2, 2, 3, 3).Selected();
                UI.Click(form, "mnuSetBorder_OuterThick");
                UI.Click(form, "mnuMerge");
                Assert.Equal(LineStyleConstants.cellThick, grid.Range(3, 3, 3, 3).get_Borders(EdgeConstants.cellEdgeRight));
                Assert.True(grid.Selection.MergeCells);
                UI.Click(form, "mnuUnMerge");
                UI.Click(form, "mnuCancelBorder");
                Assert.False(grid.Selection.MergeCells);
                // Removing the border returns that right edge to cellNone.
                Assert.Equal(LineStyleConstants.cellNone, grid.Range(3, 3, 3, 3).get_Borders(EdgeConstants.cellEdgeRight));
            }
        }

        [Fact]
        public void ClearItemsClearTextFormatOrBoth()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                // Rows 1 to 3 each get a bold x in column 1, and row 3's two cells are merged so
                // clear all can be seen dropping the merge.
                for (int r = 1; r <= 3; r++) { grid.Cell(r, 1).Text = "x"; grid.Cell(r, 1).Font.Bold = true; }
                grid.Range(3, 1, 3, 2).Merge();
                string[] items = { "mnuClearText", "mnuClearFormat", "mnuClearAll" };
                // Row r gets clear item r: row 1 clear text, row 2 clear format, row 3 clear all.
                for (int r = 1; r <= 3; r++)
                {
                    grid.Range(r, 1, r, 2).Selected();
                    UI.Click(form, items[r - 1]);
                }
                // Expected: row 1 keeps bold with empty text, row 2 keeps x without bold, and row
                // 3 loses both.
                Assert.Equal("|True x|False |False", "" + grid.Cell(1, 1).Text + "|" + grid.Cell(1, 1).Font.Bold + " " + grid.Cell(2, 1).Text + "|" + grid.Cell(2, 1).Font.Bold + " " + grid.Cell(3, 1).Text + "|" + grid.Cell(3, 1).Font.Bold);
                // The selection is still row 3 here, so this checks that clear all removed its
                // merge.
                Assert.False(grid.Selection.MergeCells);
            }
        }

        [Fact]
        public void RowAndColumnItemsDeleteAndInsertAtTheSelection()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                grid.Cell(3, 3).Text = "x";
                // Deleting rows and then columns at a 1,1 to 2,2 selection removes two of each, so
                // the x at 3,3 moves to 1,1 and the counts become 19 and 4.
                grid.Range(1, 1, 2, 2).Selected();
                UI.Click(form, "mnuDeleteByRow");
                UI.Click(form, "mnuDeleteByCol");
                Assert.Equal(new object[] { 19, 4, "x" }, new object[] { grid.Rows, grid.Cols, grid.Cell(1, 1).Text });
                grid.Range(1, 1, 1, 1).Selected();
                // With only 1,1 selected, these two items together add one row and one column, so
                // the counts rise to 20 and 5 and the x moves to 2,2.
                UI.Click(form, "menuItem2");
                UI.Click(form, "menuItem3");
                Assert.Equal(new object[] { 20, 5, "x" }, new object[] { grid.Rows, grid.Cols, grid.Cell(2, 2).Text });
            }
        }

        /// <summary>The count typed in the input box is applied; a blank one is ignored and a non-number reported.</summary>
        [Fact]
        public void SetRowsAndColumnsTakeTheTypedCount()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxFlexCell.AxGrid grid = Grid(form);
                // Clicks an item and types text into the input box when it appears; other windows,
                // such as the messages that follow, are only answered OK.
                Func<string, string, List<string>> answer = (item, text) =>
                    UI.Answering(DialogResult.OK, () => UI.Click(form, item), f => { if (f is frmInput) ((frmInput)f).txtInput.Text = text; });
                // Typing 7 shows only the input box's own window, whose text names the number of
                // rows.
                Assert.Contains("number of rows", Assert.Single(answer("mnuSetRows", "7")));
                // A blank count shows only the input box, with nothing after it.
                Assert.Single(answer("mnuSetRows", " "));
                // A non-number is followed by a second window whose text mentions the format.
                Assert.Contains("format", answer("mnuSetCols", "abc")[1]);
                answer("mnuSetCols", "4");
                // The blank and bad entries left the counts alone, so 7 rows and 4 columns stand.
                Assert.Equal(new[] { 7, 4 }, new[] { grid.Rows, grid.Cols });
            }
        }
    }
}
