/*
 * Runs the demo's save, open, export and sample items through their real file dialogs on temporary
 * files, then checks what comes back into the grid or lands on disk. Choosing finds the file name
 * box of the dialog that opens, types the path and accepts it. Each temp path is recorded so
 * Dispose deletes it after the test. Sheet gives every test the same small grid, with markup
 * characters and a merge, so escaping and merged cells can be checked.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using AxFlexCell;
using CSDemo;
using NPOI.HSSF.UserModel;
using Xunit;

namespace FlexCell.Tests
{
    using ComboBox = System.Windows.Forms.ComboBox;

    public class FilesTests : IDisposable
    {
        /// <summary>
        /// Every path handed out by Temp, deleted when xUnit disposes the test class.
        /// </summary>
        private readonly List<string> files = new List<string>();

        /// <summary>
        /// File.Delete does not throw for a missing file, so paths a test never wrote cause no
        /// failure.
        /// </summary>
        public void Dispose() { files.ForEach(File.Delete); }

        /// <summary>
        /// Clicks a Demo2 menu item; the file dialog it opens gets the path typed and accepted,
        /// any later window is closed with OK. Returns the later windows' texts.
        /// </summary>
        private static List<string> Choosing(frmDemo2 form, string menuItem, string path)
        {
            List<string> seen = UI.Answering(DialogResult.OK, () => UI.Click(form, menuItem), f =>
            {
                ComboBox name = Find(f);
                // Only a window with a file name box is filled and accepted; other windows are
                // left for Answering to close with OK.
                if (name != null) { name.Text = path; f.AcceptButton.PerformClick(); }
            });
            // The first window seen is the file dialog itself, so it is dropped and only the later
            // windows are returned.
            seen.RemoveAt(0);
            return seen;
        }

        /// <summary>The file name box of a file dialog: the one editable plain ComboBox.</summary>
        private static ComboBox Find(Control c)
        {
            // An exact type match skips subclasses, and only the editable DropDown style
            // qualifies.
            if (c.GetType() == typeof(ComboBox) && ((ComboBox)c).DropDownStyle == ComboBoxStyle.DropDown) return (ComboBox)c;
            ComboBox found = null;
            // Depth-first; once a box is found, ?? skips the Find call for the remaining children.
            foreach (Control child in c.Controls) found = found ?? Find(child);
            return found;
        }

        private string Temp(string extension)
        {
            // A GUID name keeps repeated runs from clashing in the temp folder.
            files.Add(Path.Combine(Path.GetTempPath(), Guid.NewGuid() + extension));
            return files[files.Count - 1];
        }

        private static AxGrid Sheet(frmDemo2 form)
        {
            // mnuNew clears the grid first, so each sheet starts from the same state.
            UI.Click(form, "mnuNew");
            AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
            // The <&> characters show whether each export escapes markup.
            grid.Cell(1, 1).Text = "Plums <&>";
            grid.Cell(2, 3).Text = "42";
            // Merging 1,1 with 1,2 lets the HTML export show colspan 2 and the save test check
            // that the merge survives.
            grid.Range(1, 1, 1, 2).Merge();
            return grid;
        }

        [Fact]
        public void SaveThenOpenGivesBackTheSheet()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxGrid grid = Sheet(form);
                grid.Column(2).Width = 130;
                grid.Cell(2, 3).Font.Bold = true;
                string path = Temp(".cel");
                // Saving shows one later window; opening shows none.
                Assert.Single(Choosing(form, "mnuSave", path));
                UI.Click(form, "mnuNew");
                Assert.Equal("", grid.Cell(1, 1).Text);
                Assert.Empty(Choosing(form, "mnuOpen", path));
                Assert.Equal("Plums <&>", grid.Cell(1, 1).Text);
                // Ctrl+O with the dialog cancelled brings a second window saying the file can not
                // be opened, and the grid keeps the loaded sheet.
                List<string> seen = UI.Answering(DialogResult.Cancel, () => UI.Press(form, Keys.Control | Keys.O));
                Assert.Contains("Can not open the file.", seen[1]);
                Assert.Equal("Plums <&>", grid.Cell(1, 1).Text);
                Assert.True(grid.Cell(2, 3).Font.Bold);
                // Width, bold and merge all come back from the .cel file, not only the text.
                Assert.Equal(130, grid.Column(2).Width);
                grid.Range(1, 1, 1, 1).Selected();
                Assert.True(grid.Selection.MergeCells);
            }
        }

        [Fact]
        public void ExportXmlThenLoadGivesBackTheTexts()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                AxGrid grid = Sheet(form);
                // Setting 30 rows checks that the row count survives the XML round trip.
                grid.Rows = 30;
                string path = Temp(".xml");
                Choosing(form, "menuItem5", path);
                UI.Click(form, "mnuNew");
                Assert.Single(Choosing(form, "menuItem6", path));
                Assert.Equal(30, grid.Rows);
                Assert.Equal("Plums <&>", grid.Cell(1, 1).Text);
                Assert.Equal("42", grid.Cell(2, 3).Text);
            }
        }

        [Fact]
        public void ExportHtmlWritesTheTexts()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                Sheet(form);
                string path = Temp(".htm");
                Assert.Single(Choosing(form, "mnuExportHTML", path));
                string html = File.ReadAllText(path);
                // The merged pair appears as one cell with colspan 2, and its text is escaped.
                Assert.Contains("<td colspan=\"2\">Plums &lt;&amp;&gt;</td>", html);
                Assert.Contains("<td>42</td>", html);
            }
        }

        [Fact]
        public void ExportExcelWritesTheTexts()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                Sheet(form);
                string path = Temp(".xls");
                Assert.Single(Choosing(form, "mnuExportToExcel", path));
                using (FileStream stream = File.OpenRead(path))
                {
                    NPOI.SS.UserModel.ISheet sheet = new HSSFWorkbook(stream).GetSheetAt(0);
                    // NPOI indexes from zero, so grid cell 1,1 is row 0, cell 0 and grid cell 2,3
                    // is row 1, cell 2; 42 is read back as a string.
                    Assert.Equal("Plums <&>", sheet.GetRow(0).GetCell(0).StringCellValue);
                    Assert.Equal("42", sheet.GetRow(1).GetCell(2).StringCellValue);
                }
            }
        }

        [Theory]
        [InlineData("mnuOpenSample1")]
        [InlineData("mnuOpenSample2")]
        public void OpenSampleFillsTheGrid(string menuItem)
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                // Opening a sample shows no window and fills the grid, starting with Apples at
                // 1,1.
                Assert.Empty(UI.Answering(DialogResult.OK, () => UI.Click(form, menuItem)));
                AxGrid grid = UI.Field<AxGrid>(form, "axGrid1");
                Assert.Equal("Apples", grid.Cell(1, 1).Text);
                Assert.Equal("1700", grid.Cell(6, 6).Text);
            }
        }

        [Fact]
        public void CancelledOpenReportsFailure()
        {
            using (frmDemo2 form = UI.Open<frmDemo2>())
            {
                List<string> seen = UI.Answering(DialogResult.Cancel, () => UI.Click(form, "mnuOpen"));
                // Cancelling the dialog is followed by one more window, whose text starts with the
                // demo title.
                Assert.Equal(2, seen.Count);
                Assert.StartsWith("FlexCell Grid Control C# Demo", seen[1]);
            }
        }
    }
}
