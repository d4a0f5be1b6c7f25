' A Windows Forms window that hosts a FlexCell grid control (AxGrid1) and connects each menu item
' to one grid operation. The Load handler sets row index display, the focus rectangle and a fixed
' A4 page layout. It also works out the folder of the running assembly into mstrAppPath, which the
' two sample-opening handlers later prepend to their file names. Most handlers act on the grid's
' current Selection, changing borders, fonts, alignment, colours, merging, locking or inserting
' and deleting. The file operations report success or failure through message boxes based on the
' Boolean each grid call returns. Page setup is delegated to frmPageSetup by passing it a
' reference to the same grid.
Imports FlexCell

Public Class frmDemo2

    ''' <summary>
    ''' Folder of the executing assembly, including its trailing backslash, filled in by the Load
    ''' handler. The sample-open handlers concatenate file names onto it, so they rely on Load
    ''' having run first.
    ''' </summary>
    Dim mstrAppPath As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Keeps the grid filling the whole client area whenever the form changes size.
    ''' </summary>
    Private Sub frmDemo2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error raised while resizing is ignored, so this handler does not interrupt a resize
        ' even if SetBounds fails.
        On Error Resume Next
        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub

    ''' <summary>
    ''' Starts a new grid document and then repeats exactly the display and page settings from the
    ''' Load handler, so a new document gets the same row index column, focus rectangle and page
    ''' layout. The two blocks are duplicated and must be kept in step when either one changes.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNew.Click
        With AxGrid1
            Call .NewFile()
            .DisplayRowIndex = True
            .DisplayFocusRect = True
        End With

        ' Same A4 paper, margins, header and footer values as in the Load handler; see the note
        ' there.
        With AxGrid1.PageSetup

            .PaperSize = PaperSizeConstants.cellPaperA4
            .LeftMargin = 2
            .TopMargin = 3
            .RightMargin = 2
            .BottomMargin = 3
            .HeaderMargin = 2
            .FooterMargin = 2
            .Header = "FlexCell Studio"
            .HeaderAlignment = HeaderFooterAlignmentConstants.cellLeft
            .HeaderFont.Name = "Courier New"
            .HeaderFont.Size = 16
            .HeaderFont.Bold = True
            .Footer = "Page &P Of &N"
            .FooterAlignment = HeaderFooterAlignmentConstants.cellCenter
            .FooterFont.Name = "Courier New"
            .FooterFont.Size = 8

        End With
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuQuit.Click
        Call Me.Close()
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrint.Click
        AxGrid1.DirectPrint()
    End Sub

    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        AxGrid1.PrintPreview()
    End Sub

    ''' <summary>
    ''' Configures the grid once at start-up, then records the application folder and shows the full
    ''' sample file paths in the two sample menu captions.
    ''' </summary>
    Private Sub frmDemo2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With AxGrid1
            .DisplayRowIndex = True
            .DisplayFocusRect = True
        End With

        ' Page layout used for printing and preview: A4 paper, a left-aligned bold header and a
        ' centred footer, both in Courier New.
        With AxGrid1.PageSetup

            .PaperSize = PaperSizeConstants.cellPaperA4
            .LeftMargin = 2
            .TopMargin = 3
            .RightMargin = 2
            .BottomMargin = 3
            .HeaderMargin = 2
            .FooterMargin = 2
            .Header = "FlexCell Studio"
            .HeaderAlignment = HeaderFooterAlignmentConstants.cellLeft
            .HeaderFont.Name = "Courier New"
            .HeaderFont.Size = 16
            .HeaderFont.Bold = True
            .Footer = "Page &P Of &N"
            .FooterAlignment = HeaderFooterAlignmentConstants.cellCenter
            .FooterFont.Name = "Courier New"
            .FooterFont.Size = 8

        End With
        Dim index As Integer
        ' LastIndexOf returns the position of the final backslash, and adding one gives the length
        ' of the folder part including that backslash. For example, with a location of
        ' "C:\Demo\App.exe" the last backslash is at 7, so index is 8 and Substring(0, 8) yields
        ' "C:\Demo\". If the location had no backslash, LastIndexOf would give -1, index would be
        ' 0 and mstrAppPath would be empty.
        index = System.Reflection.Assembly.GetExecutingAssembly.Location.LastIndexOf("\") + 1
        mstrAppPath = System.Reflection.Assembly.GetExecutingAssembly.Location.Substring(0, index)
        ' The captions show the exact paths that mnuOpenSample1_Click and mnuOpenSample2_Click
        ' will pass to the grid, because both are built from the same mstrAppPath.
        mnuOpenSample1.Text = mstrAppPath + "Sample.cel"
        mnuOpenSample2.Text = mstrAppPath + "Sample.xml"
    End Sub

    ''' <summary>
    ''' The grid call receives no path here, unlike the sample handlers further down.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        AxGrid1.OpenFile()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        ' SaveFile returns a Boolean; only True produces a message, and False leaves the user with
        ' no feedback from this handler.
        If AxGrid1.SaveFile() Then
            MsgBox("Save successful.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mnuExportHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportHTML.Click
        If AxGrid1.ExportToHTML() Then
            MsgBox("Export successful.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a new column count and applies it only if it is a usable, changed value.
    ''' </summary>
    Private Sub mnuSetCols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetCols.Click
        Dim answer As String
        Dim lngAnswer As Long
        ' The box is pre-filled with the current column count. InputBox returns an empty string
        ' when the user cancels, which is caught by the next check.
        answer = InputBox("Please input the number of columns, ranging from 1 to 10,000,000:", , AxGrid1.Cols)
        If answer = "" Then
            Exit Sub
        End If

        ' Val reads the leading number and ignores trailing text, so "12abc" gives 12, while "abc"
        ' gives 0. A fractional entry is rounded when stored into the Long; for instance "7.6"
        ' becomes 8.
        lngAnswer = Val(answer)

        ' The entry is rejected when it equals the current count, which avoids a pointless
        ' reassignment, or when it lies outside 1 to 10,000,000. For example "0" (or any
        ' non-numeric text, which Val turns into 0) and "20000000" both leave the grid unchanged.
        If lngAnswer = AxGrid1.Cols Or lngAnswer < 1 Or lngAnswer > 10000000 Then
            Exit Sub
        End If

        AxGrid1.Cols = lngAnswer
    End Sub

    ''' <summary>
    ''' Row-count counterpart of mnuSetCols_Click, using the same cancel handling, Val parsing and 1
    ''' to 10,000,000 range check against Rows.
    ''' </summary>
    Private Sub mnuSetRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetRows.Click
        Dim answer As String
        Dim lngAnswer As Long
        answer = InputBox("Please input the number of rows, ranging from 1 to 10,000,000:", , AxGrid1.Rows)
        If answer = "" Then
            Exit Sub
        End If

        lngAnswer = Val(answer)

        If lngAnswer = AxGrid1.Rows Or lngAnswer < 1 Or lngAnswer > 10000000 Then
            Exit Sub
        End If

        AxGrid1.Rows = lngAnswer
    End Sub

    ''' <summary>
    ''' Deletes the selected cells column-wise, while mnuDeleteByRow_Click below does the same
    ''' row-wise.
    ''' </summary>
    Private Sub mnyDeleteByCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnyDeleteByCol.Click
        AxGrid1.Selection.DeleteByCol()
    End Sub

    Private Sub mnuDeleteByRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteByRow.Click
        AxGrid1.Selection.DeleteByRow()
    End Sub

    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
        AxGrid1.Selection.ClearAll()
    End Sub

    Private Sub mnuClearFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFormat.Click
        AxGrid1.Selection.ClearFormat()
    End Sub

    Private Sub mnuClearText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearText.Click
        AxGrid1.Selection.ClearText()
    End Sub

    ''' <summary>
    ''' Lock and unlock only set the Locked flag on the selected cells.
    ''' </summary>
    Private Sub mnuLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLock.Click
        AxGrid1.Selection.Locked = True
    End Sub

    Private Sub mnuUnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnLock.Click
        AxGrid1.Selection.Locked = False
    End Sub

    ''' <summary>
    ''' Merge errors are caught and shown instead of propagating. Inside a Catch block, Err is
    ''' populated from the caught exception, so Err.Description carries its message.
    ''' </summary>
    Private Sub mnuMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMerge.Click
        Try
            AxGrid1.Selection.Merge()
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub mnuUnMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnMerge.Click
        Try
            ' Unmerging is done by clearing the selection's MergeCells property, with the same
            ' error reporting as merging.
            AxGrid1.Selection.MergeCells = False
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Removes all six border kinds from the selection: the four outer edges plus the inside
    ''' horizontal and inside vertical lines.
    ''' </summary>
    Private Sub mnuCancelBorder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancelBorder.Click
        With AxGrid1.Selection
            .set_Borders(EdgeConstants.cellEdgeLeft, LineStyleConstants.cellNone)
            .set_Borders(EdgeConstants.cellEdgeRight, LineStyleConstants.cellNone)
            .set_Borders(EdgeConstants.cellEdgeTop, LineStyleConstants.cellNone)
            .set_Borders(EdgeConstants.cellEdgeBottom, LineStyleConstants.cellNone)
            .set_Borders(EdgeConstants.cellInsideHorizontal, LineStyleConstants.cellNone)
            .set_Borders(EdgeConstants.cellInsideVertical, LineStyleConstants.cellNone)
        End With
    End Sub

    Private Sub mnuSetBorder_Top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_Top.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellEdgeTop, LineStyleConstants.cellThin)
    End Sub

    Private Sub mnuSetBorder_Bottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_Bottom.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellEdgeBottom, LineStyleConstants.cellThin)
    End Sub

    Private Sub mnuSetBorder_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_Left.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellEdgeLeft, LineStyleConstants.cellThin)
    End Sub

    Private Sub mnuSetBorder_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_Right.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellEdgeRight, LineStyleConstants.cellThin)
    End Sub

    Private Sub mnuSetBorder_InsideHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_InsideHorizontal.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellInsideHorizontal, LineStyleConstants.cellThin)
    End Sub

    Private Sub mnuSetBorder_InsideVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_InsideVertical.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellInsideVertical, LineStyleConstants.cellThin)
    End Sub

    ''' <summary>
    ''' Sets both inside line directions at once, combining the two single-direction handlers above.
    ''' </summary>
    Private Sub mnuSetBorder_Inside_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_Inside.Click
        AxGrid1.Selection.set_Borders(EdgeConstants.cellInsideHorizontal, LineStyleConstants.cellThin)
        AxGrid1.Selection.set_Borders(EdgeConstants.cellInsideVertical, LineStyleConstants.cellThin)
    End Sub

    ''' <summary>
    ''' Outer-edge box in a thin style; the next handler is identical apart from using the thick
    ''' style.
    ''' </summary>
    Private Sub mnuSetBorder_OuterThin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_OuterThin.Click
        With AxGrid1.Selection
            .set_Borders(EdgeConstants.cellEdgeLeft, LineStyleConstants.cellThin)
            .set_Borders(EdgeConstants.cellEdgeRight, LineStyleConstants.cellThin)
            .set_Borders(EdgeConstants.cellEdgeTop, LineStyleConstants.cellThin)
            .set_Borders(EdgeConstants.cellEdgeBottom, LineStyleConstants.cellThin)
        End With
    End Sub

    Private Sub mnuSetBorder_OuterThick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBorder_OuterThick.Click
        With AxGrid1.Selection
            .set_Borders(EdgeConstants.cellEdgeLeft, LineStyleConstants.cellThick)
            .set_Borders(EdgeConstants.cellEdgeRight, LineStyleConstants.cellThick)
            .set_Borders(EdgeConstants.cellEdgeTop, LineStyleConstants.cellThick)
            .set_Borders(EdgeConstants.cellEdgeBottom, LineStyleConstants.cellThick)
        End With
    End Sub

    Private Sub mnuCancelWrapText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancelWrapText.Click
        AxGrid1.Selection.WrapText = False
    End Sub

    Private Sub mnuSetWrapText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetWrapText.Click
        AxGrid1.Selection.WrapText = True
    End Sub

    ''' <summary>
    ''' Toggles relative to the active cell's current state, not per cell. The whole selection takes
    ''' the opposite of that one cell's setting, so if the active cell is underlined, every selected
    ''' cell loses its underline, even cells that had none.
    ''' </summary>
    Private Sub mnuSetFontUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontUnderline.Click
        AxGrid1.Selection.FontUnderline = Not AxGrid1.ActiveCell.Font.Underline
    End Sub

    ''' <summary>
    ''' Italic toggle following the same active-cell rule as underline.
    ''' </summary>
    Private Sub mnuSetFontItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontItalic.Click
        AxGrid1.Selection.FontItalic = Not AxGrid1.ActiveCell.Font.Italic
    End Sub

    ''' <summary>
    ''' Bold toggle following the same active-cell rule as underline.
    ''' </summary>
    Private Sub mnuSetFontBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontBold.Click
        AxGrid1.Selection.FontBold = Not AxGrid1.ActiveCell.Font.Bold
    End Sub

    ''' <summary>
    ''' Each font size entry assigns one fixed point size to every selected cell.
    ''' </summary>
    Private Sub mnuSetFontSize_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_8.Click
        AxGrid1.Selection.FontSize = 8
    End Sub

    Private Sub mnuSetFontSize_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_9.Click
        AxGrid1.Selection.FontSize = 9
    End Sub

    Private Sub mnuSetFontSize_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_10.Click
        AxGrid1.Selection.FontSize = 10
    End Sub

    Private Sub mnuSetFontSize_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_12.Click
        AxGrid1.Selection.FontSize = 12
    End Sub

    Private Sub mnuSetFontSize_14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_14.Click
        AxGrid1.Selection.FontSize = 14
    End Sub

    Private Sub mnuSetFontSize_16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_16.Click
        AxGrid1.Selection.FontSize = 16
    End Sub

    Private Sub mnuSetFontSize_18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_18.Click
        AxGrid1.Selection.FontSize = 18
    End Sub

    Private Sub mnuSetFontSize_24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_24.Click
        AxGrid1.Selection.FontSize = 24
    End Sub

    Private Sub mnuSetFontSize_36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontSize_36.Click
        AxGrid1.Selection.FontSize = 36
    End Sub

    ''' <summary>
    ''' Each alignment entry sets one of the nine horizontal and vertical combinations on the
    ''' selection.
    ''' </summary>
    Private Sub mnuSetAlignment_LeftTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_LeftTop.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellLeftTop
    End Sub

    Private Sub mnuSetAlignment_LeftCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_LeftCenter.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellLeftCenter
    End Sub

    Private Sub mnuSetAlignment_LeftBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_LeftBottom.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellLeftBottom
    End Sub

    Private Sub mnuSetAlignment_CenterTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_CenterTop.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellCenterTop
    End Sub

    Private Sub mnuSetAlignment_CenterCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_CenterCenter.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellCenterCenter
    End Sub

    Private Sub mnuSetAlignment_CenterBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_CenterBottom.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellCenterBottom
    End Sub

    Private Sub mnuSetAlignment_RightTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_RightTop.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellRightTop
    End Sub

    Private Sub mnuSetAlignment_RightCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_RightCenter.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellRightCenter
    End Sub

    Private Sub mnuSetAlignment_RightBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetAlignment_RightBottom.Click
        AxGrid1.Selection.Alignment = AlignmentConstants.cellRightBottom
    End Sub

    ''' <summary>
    ''' Each font name entry assigns one fixed face name string to the selection.
    ''' </summary>
    Private Sub mnuSetFontName_Arial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_Arial.Click
        AxGrid1.Selection.FontName = "Arial"
    End Sub

    Private Sub mnuSetFontName_Courier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_Courier.Click
        AxGrid1.Selection.FontName = "Courier"
    End Sub

    Private Sub mnuSetFontName_CourierNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_CourierNew.Click
        AxGrid1.Selection.FontName = "Courier New"
    End Sub

    Private Sub mnuSetFontName_Tahoma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_Tahoma.Click
        AxGrid1.Selection.FontName = "Tahoma"
    End Sub

    Private Sub mnuSetFontName_TimesNewRoman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_TimesNewRoman.Click
        AxGrid1.Selection.FontName = "Times New Roman"
    End Sub

    Private Sub mnuSetFontName_Verdana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFontName_Verdana.Click
        AxGrid1.Selection.FontName = "Verdana"
    End Sub

    ''' <summary>
    ''' The dialog receives this form's grid through its mGrid field before it is shown. ShowDialog
    ''' is modal, so this handler returns only after the dialog closes.
    ''' </summary>
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click
        Dim f As New frmPageSetup
        f.mGrid = AxGrid1
        f.ShowDialog()
    End Sub

    Private Sub mnuSetTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetTextColor.Click
        ' Colour is applied only when the user confirms the dialog; cancelling leaves the
        ' selection unchanged.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            ' ColorTranslator.ToOle packs the chosen colour into an OLE colour value with red in
            ' the low byte, so pure red becomes 255. That value is then converted to UInt32 for
            ' the grid's colour property.
            AxGrid1.Selection.ForeColor = Convert.ToUInt32(ColorTranslator.ToOle(ColorDialog1.Color))
        End If
    End Sub

    Private Sub mnuSetBkColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetBkColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            ' Same OLE conversion as the text colour handler, applied to the cell background
            ' instead.
            AxGrid1.Selection.BackColor = Convert.ToUInt32(ColorTranslator.ToOle(ColorDialog1.Color))
        End If
    End Sub

    Private Sub mnuExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToExcel.Click
        ' Like the other export handlers, this shows a message only when the grid call returns
        ' True.
        If AxGrid1.ExportToExcel() Then
            MsgBox("Export successful.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Inserts rows at the current selection; MenuItem3 below does the same for columns.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        AxGrid1.Selection.InsertRows()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        AxGrid1.Selection.InsertCols()
    End Sub

    Private Sub mnuExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToXML.Click
        If AxGrid1.ExportToXML() Then
            MsgBox("Export successful.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mnuLoadFromXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadFromXML.Click
        ' Called without a path, unlike the sample XML handler at the end of the file.
        If Me.AxGrid1.LoadFromXML() Then
            MsgBox("Load successful.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mnuOpenSample1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSample1.Click
        ' Opens the bundled sample from the folder computed in Load. Only a False result produces
        ' the error message.
        If Not AxGrid1.OpenFile(mstrAppPath + "Sample.cel") Then
            MsgBox("Can not open the file.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mnuOpenSample2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSample2.Click
        ' Loads the XML sample from the same folder, reporting failure in the same way as the .cel
        ' sample.
        If Not AxGrid1.LoadFromXML(mstrAppPath + "Sample.xml") Then
            MsgBox("Can not open the file.", MsgBoxStyle.Exclamation)
        End If
    End Sub
End Class
