Imports System.IO
Imports VBNetDemo

''' <summary>Demo2's file and print jobs, run through its own menu handlers, with every dialog answered.</summary>
Public Class FilesAndPrintTests
    Implements IDisposable

    ''' <summary>
    ''' Holds every path handed out by Temp so that Dispose can delete it. xUnit builds a new
    ''' instance for each test, so each test cleans up only its own files.
    ''' </summary>
    Private ReadOnly files As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does not throw for a file that was never written, so a path whose export
        ' failed is simply skipped.
        files.ForEach(AddressOf File.Delete)
    End Sub

    Private Function Temp(ByVal extension As String) As String
        ' A GUID name keeps tests from sharing a file. Only the path is made here; the menu
        ' handler being tested creates the file.
        files.Add(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & extension))
        Return files.Last()
    End Function

    ''' <summary>Demo2's grid with two texts, the first merged over two columns.</summary>
    Private Shared Function Sheet(ByVal form As frmDemo2) As AxFlexCell.AxGrid
        Dim g As AxFlexCell.AxGrid = UI.Field(Of AxFlexCell.AxGrid)(form, "AxGrid1")
        g.Cell(1, 1).Text = "Plums <&>"
        g.Cell(2, 3).Text = "42"
        ' The merge over columns 1 and 2 is what the HTML export is expected to write as
        ' colspan="2", and what the .cel round trip checks through MergeCells.
        g.Range(1, 1, 1, 2).Merge()
        Return g
    End Function

    ''' <summary>Clicks the menu item, answering its file dialog with the path; returns the message shown last.</summary>
    Private Shared Function Choosing(ByVal form As Form, ByVal menuItem As String, ByVal path As String) As String
        ' Several messages may be shown during one click; the success text is expected in the last
        ' one.
        Return UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, menuItem), UI.FileName(path)).Last()
    End Function

    <Fact>
    Public Sub Demo2SaveThenOpenGivesBackTheSheet()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Sheet(form)
            Dim target As String = Temp(".cel")
            Assert.Contains("Save successful", Choosing(form, "mnuSave", target))
            ' mnuNew clears the sheet first, so the texts checked below can only have come back
            ' from the file.
            UI.ClickMenu(form, "mnuNew")
            Choosing(form, "mnuOpen", target)
            ' Selecting just the top-left cell lets Selection.MergeCells report whether the merge
            ' over columns 1 and 2 was restored.
            g.Range(1, 1, 1, 1).Selected()
            Assert.Equal(New Object() {"Plums <&>", "42", True}, New Object() {g.Cell(1, 1).Text, g.Cell(2, 3).Text, g.Selection.MergeCells})
        End Using
    End Sub

    <Fact>
    Public Sub Demo2ExportXmlThenLoadXmlGivesBackTheTexts()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Sheet(form)
            Dim target As String = Temp(".xml")
            Assert.Contains("Export successful", Choosing(form, "mnuExportToXML", target))
            UI.ClickMenu(form, "mnuNew")
            Assert.Contains("Load successful", Choosing(form, "mnuLoadFromXML", target))
            Assert.Equal(New String() {"Plums <&>", "42"}, New String() {g.Cell(1, 1).Text, g.Cell(2, 3).Text})
        End Using
    End Sub

    <Fact>
    Public Sub Demo2ExportsHtmlAndExcelHoldingTheTexts()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Sheet(form)
            Dim html As String = Temp(".htm"), excel As String = Temp(".xls")
            Assert.Contains("Export successful", Choosing(form, "mnuExportHTML", html))
            Assert.Contains("Export successful", Choosing(form, "mnuExportToExcel", excel))
            Assert.Contains("<td colspan=""2"">Plums &lt;&amp;&gt;</td>", File.ReadAllText(html))
            Using stream As FileStream = File.OpenRead(excel)
                ' NPOI counts rows and cells from 0, and the test expects grid cell (1,1) at (0,0)
                ' and (2,3) at (1,2). The grid's row 0 and column 0 are therefore not expected in
                ' the workbook, and "42" is expected as a text cell.
                Dim sheet As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheetAt(0)
                Assert.Equal(New String() {"Plums <&>", "42"}, New String() {sheet.GetRow(0).GetCell(0).StringCellValue, sheet.GetRow(1).GetCell(2).StringCellValue})
            End Using
        End Using
    End Sub

    ''' <summary>Sample1 is the .cel report, Sample2 the same report as XML.</summary>
    <Fact>
    Public Sub Demo2OpensBothSamples()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = UI.Field(Of AxFlexCell.AxGrid)(form, "AxGrid1")
            For Each item As String In {"mnuOpenSample1", "mnuOpenSample2"}
                UI.ClickMenu(form, "mnuNew")
                ' Assert.Empty means opening a sample shows no message at all. Both samples are
                ' expected to hold the same report, so one check covers each.
                Assert.Empty(UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, item)))
                Assert.Equal(New String() {"Apples", "1700"}, New String() {g.Cell(1, 1).Text, g.Cell(6, 6).Text})
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Each of these forms has an mnuPrintPreview item that opens a PrintPreviewDialog.
    ''' </summary>
    <Theory>
    <InlineData(GetType(frmDemo2))>
    <InlineData(GetType(frmDemo5))>
    <InlineData(GetType(frmDemo6))>
    Public Sub PrintPreviewShowsPages(ByVal formType As Type)
        Using form As Form = UI.Open(formType)
            Dim pages As Integer
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuPrintPreview"),
                         Sub(f)
                             ' A PreviewPrintController makes Print render the pages into memory
                             ' instead of sending them to a printer. Its page list then gives the
                             ' count.
                             Dim preview As New Drawing.Printing.PreviewPrintController()
                             Dim document As Drawing.Printing.PrintDocument = CType(f, PrintPreviewDialog).Document
                             document.PrintController = preview
                             document.Print()
                             pages = preview.GetPreviewPageInfo().Length
                         End Sub)
            Assert.True(pages >= 1)
        End Using
    End Sub

    <Fact>
    Public Sub Demo2PrintMakesAPdf()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' The second of slack lets a PDF stamped just before the click still count as new.
        Dim start As Date = Date.Now.AddSeconds(-1)
        Dim printed As Func(Of Boolean) = Function() Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.pdf").Any(Function(f) File.GetLastWriteTime(f) >= start)
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Assert.Empty(UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuPrint")))
        End Using
        ' Polls up to 100 times at 200 ms, about 20 seconds, because the file may appear only
        ' after the form has closed. The test passes only where printing writes a .pdf into the
        ' PDF folder under the user profile.
        For i As Integer = 1 To 100
            If printed() Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.True(printed())
    End Sub
End Class
