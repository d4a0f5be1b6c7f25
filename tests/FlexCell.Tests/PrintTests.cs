/*
 * Checks printing from two demo forms. The preview test renders the preview dialog's document into
 * memory and counts its pages; the print test clicks Print and waits for a new PDF to appear in
 * the user's PDF folder.
 */
using System;
using System.Drawing.Printing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    public class PrintTests
    {
        [Fact]
        public void PrintPreviewLaysOutPages()
        {
            using (frmDemo5 form = UI.Open<frmDemo5>())
            {
                int pages = 0;
                UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuPrintPreview"), f =>
                {
                    // The enter action runs before Answering closes the dialog, so the document is
                    // rendered into in-memory preview pages instead of going to a printer.
                    PreviewPrintController preview = new PreviewPrintController();
                    PrintDocument document = ((PrintPreviewDialog)f).Document;
                    document.PrintController = preview;
                    document.Print();
                    pages = preview.GetPreviewPageInfo().Length;
                });
                Assert.True(pages >= 1);
            }
        }

        [Fact]
        public void PrintMakesPdf()
        {
            string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF");
            // Backing off one second still counts a file written in the same second the test
            // starts.
            DateTime start = DateTime.Now.AddSeconds(-1);
            Func<bool> printed = () => Directory.Exists(folder) && Array.Exists(Directory.GetFiles(folder, "*.pdf"), f => File.GetLastWriteTime(f) >= start);
            // Printing must open no modal window, so Answering should close nothing.
            using (frmDemo2 form = UI.Open<frmDemo2>())
                Assert.Empty(UI.Answering(DialogResult.OK, () => UI.Click(form, "mnuPrint")));
            // The file appears after the click returns, so this polls up to 100 times at 200 ms,
            // about 20 seconds.
            for (int i = 0; i < 100 && !printed(); i++) Thread.Sleep(200);
            Assert.True(printed());
        }
    }
}
