Imports VBNetDemo

''' <summary>Each job of the Visual Basic demo, run through its forms' own handlers.</summary>
Public Class FormsTests
    ''' <summary>
    ''' Reads the form's AxGrid1 field through UI.Field.
    ''' </summary>
    Private Shared Function Grid(ByVal form As Form) As AxFlexCell.AxGrid
        Return UI.Field(Of AxFlexCell.AxGrid)(form, "AxGrid1")
    End Function

    <Fact>
    Public Sub MainShowsEachDemoAfterItsMessageThenAboutAndExit()
        Using main As frmMain = UI.Open(Of frmMain)()
            ' Each of the seven demo items is expected to show exactly one message mentioning an
            ' example before its window opens with the caption "Demo" and its number. Using
            ' disposes each demo before the next one opens.
            For n As Integer = 1 To 7
                Dim seen As List(Of String) = UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(main, "mnuDemo" & n))
                Using demo As Form = UI.Last()
                    Assert.Equal("Demo" & n, demo.Text)
                    Assert.Contains("example", Assert.Single(seen))
                End Using
            Next
            Assert.Contains("stand-in", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(main, "mnuAbout"))))
            ' Quit closes the main form, and closing disposes it.
            UI.ClickMenu(main, "mnuQuit")
            Assert.True(main.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Demo1TypesItsColumnsAddsDataAndAsksForAName()
        Using form As frmDemo1 = UI.Open(Of frmDemo1)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            Assert.Equal(FlexCell.TypeConstants.cellCalendar, g.Column(4).CellType)
            ' Adding items shows one message containing "OK", and the last row then reads "Row
            ' 2000".
            Assert.Contains("OK", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuAddItem"))))
            Assert.Equal("Row 2000", g.Cell(g.Rows - 1, 1).Text)
            ' A button click on cell (3,5) asks for a name, and the test answers with "Ann".
            UI.Answering(DialogResult.OK, Sub() UI.Sink(g).ButtonClick(3, 5), UI.Typing("Ann"))
            Assert.Equal("Ann", g.Cell(3, 5).Text)
        End Using
    End Sub

    ''' <summary>Both callers hand their own grid to the C# demo's page setup dialog.</summary>
    <Theory>
    <InlineData(GetType(frmDemo2))>
    <InlineData(GetType(frmDemo5))>
    Public Sub PageSetupChangesTheGridOfItsWindow(ByVal formType As Type)
        Using form As Form = UI.Open(formType)
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuPageSetup"),
                         Sub(f)
                             ' Picks landscape in the page setup dialog and confirms it. The
                             ' assert then checks that the setting reached the grid of the form
                             ' that opened the dialog.
                             UI.Field(Of RadioButton)(f, "optLandscape").Checked = True
                             UI.Field(Of Button)(f, "btnOK").PerformClick()
                         End Sub)
            Assert.Equal(FlexCell.OrientationConstants.cellLandscape, Grid(form).PageSetup.Orientation)
        End Using
    End Sub

    <Fact>
    Public Sub Demo2EditFormatsTheSelection()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            ' The formatting items act on the selection (2,2)-(3,3). Cell (3,3) is checked as its
            ' far corner, and the outer border is checked on the range's bottom edge.
            g.Range(2, 2, 3, 3).Selected()
            For Each item As String In {"mnuSetFontBold", "mnuSetFontName_Verdana", "mnuSetFontSize_14", "mnuSetAlignment_RightBottom", "mnuSetWrapText", "mnuSetBorder_OuterThick", "mnuLock"}
                UI.ClickMenu(form, item)
            Next
            ' The colour dialog is answered with OK, and the test expects background 0 for the
            ' cell.
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuSetBkColor"))
            Dim c As FlexCell.Cell = g.Cell(3, 3)
            Assert.Equal(New Object() {True, "Verdana", 14D, FlexCell.AlignmentConstants.cellRightBottom, True, 0UI},
                         New Object() {c.Font.Bold, c.Font.Name, c.Font.Size, c.Alignment, c.WrapText, g.Range(3, 3, 3, 3).BackColor})
            Assert.Equal(FlexCell.LineStyleConstants.cellThick, g.Range(2, 2, 3, 3).get_Borders(FlexCell.EdgeConstants.cellEdgeBottom))
            Assert.True(g.Selection.Locked)
        End Using
    End Sub

    <Fact>
    Public Sub Demo2EditMergesClearsInsertsAndDeletes()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            g.Cell(2, 1).Text = "kept"
            g.Cell(3, 3).Text = "cleared"
            g.Range(3, 3, 3, 3).Selected()
            UI.ClickMenu(form, "mnuClearText")
            Assert.Equal("", g.Cell(3, 3).Text)
            g.Range(2, 2, 3, 3).Selected()
            ' Merge and unmerge act on the current selection, and MergeCells reports the result
            ' for that same range.
            UI.ClickMenu(form, "mnuMerge")
            Assert.True(g.Selection.MergeCells)
            UI.ClickMenu(form, "mnuUnMerge")
            Assert.False(g.Selection.MergeCells)
            UI.ClickMenu(form, "MenuItem2")
            UI.ClickMenu(form, "mnyDeleteByCol")
            ' The expected numbers follow from the 21 by 6 sheet that other tests here check. Two
            ' rows inserted at the selected rows 2 and 3 push "kept" from row 2 to row 4 and give
            ' 23 rows, and deleting the two selected columns leaves 4.
            Assert.Equal(New Object() {23, 4, "kept"}, New Object() {g.Rows, g.Cols, g.Cell(4, 1).Text})
        End Using
    End Sub

    ''' <summary>Only a new count from 1 to 10,000,000 changes the sheet.</summary>
    <Fact>
    Public Sub Demo2SetsRowsAndColumnsFromAnInputBox()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            ' Only "40" is accepted. An empty answer, 10000001 (one over the limit) and "none"
            ' each leave the sheet unchanged, so the columns stay at 6.
            Assert.Contains("number of rows", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuSetRows"), UI.Typing("40"))))
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuSetCols"), UI.Typing(""))
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuSetRows"), UI.Typing("10000001"))
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(form, "mnuSetCols"), UI.Typing("none"))
            Assert.Equal(New Integer() {40, 6}, New Integer() {g.Rows, g.Cols})
        End Using
    End Sub

    <Fact>
    Public Sub Demo2NewStartsAFreshSheetWithItsPageSettings()
        Using form As frmDemo2 = UI.Open(Of frmDemo2)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            g.Rows = 40
            g.Cell(1, 1).Text = "old"
            g.PageSetup.Header = "old"
            UI.ClickMenu(form, "mnuNew")
            ' mnuNew is expected to restore 21 rows, an empty first cell, visible row numbers and
            ' the page header "FlexCell Studio".
            Assert.Equal(New Object() {21, "", True, "FlexCell Studio"}, New Object() {g.Rows, g.Cell(1, 1).Text, g.DisplayRowIndex, g.PageSetup.Header})
        End Using
    End Sub

    <Fact>
    Public Sub Demo3FoldsACategoryAndFillsItsEditors()
        Using form As frmDemo3 = UI.Open(Of frmDemo3)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            ' The inner ocx grid reports row heights as Short, hence 0S and 18S below.
            Dim ocx As FlexCell._Grid = UI.Field(Of FlexCell._Grid)(g, "ocx")
            ' The click handler acts on the active cell, so focus goes to the Behavior header
            ' (10,1) first. The first click collapses rows 11 to 14, and the second shows them
            ' again.
            g.Cell(10, 1).SetFocus()
            UI.Sink(g).Click()
            Assert.Equal(New Object() {"Image1", 0S}, New Object() {g.Cell(10, 1).ImageKey, ocx.get_RowHeight(14)})
            UI.Sink(g).Click()
            Assert.Equal(New Object() {"Image2", 18S}, New Object() {g.Cell(10, 1).ImageKey, ocx.get_RowHeight(14)})
            ' The drop-down for row 4 adds the six BorderStyle items, so index 5 is the last one
            ' if the list starts empty.
            UI.Sink(g).ComboDropDown(4, 3)
            Assert.Equal("5 - Sizable ToolWindow", g.ComboBox(0).get_ListItem(5))
            ' ButtonClick writes into the active cell, so that cell must have focus before the
            ' button reset to "Arial" can be seen there.
            g.Cell(16, 3).SetFocus()
            UI.Sink(g).ButtonClick(16, 3)
            Assert.Equal("Arial", g.Cell(16, 3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Demo4ChecksFieldsAndFillsTheirDefaults()
        Using main As frmMain = UI.Open(Of frmMain)()
            ' Demo4 is reached through the main menu, answering its opening message, and UI.Last
            ' returns the window that opened.
            UI.Answering(DialogResult.OK, Sub() UI.ClickMenu(main, "mnuDemo4"))
            Using form As Form = UI.Last()
                Dim g As AxFlexCell.AxGrid = Grid(form)
                Dim newRow As Integer = 11, newCol As Integer = 1, cancel As Boolean
                g.Cell(10, 1).Text = "tel"
                ' A name that the test expects to exist already, "tel", is rejected. The handler
                ' sets the ByRef cancel so the cell cannot be left.
                Assert.Contains("exists already", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.Sink(g).LeaveCell(10, 1, newRow, newCol, cancel))))
                Assert.True(cancel)
                g.Cell(10, 1).Text = "Mobile"
                cancel = False
                ' An accepted name fills type "char", length "10" and the value "1" into the rest
                ' of row 10.
                UI.Sink(g).LeaveCell(10, 1, newRow, newCol, cancel)
                Assert.Equal(New Object() {False, "char", "10", "1"}, New Object() {cancel, g.Cell(10, 2).Text, g.Cell(10, 3).Text, g.Cell(10, 4).Text})
                g.Cell(11, 1).SetFocus()
                Assert.Empty(UI.Answering(DialogResult.OK, Sub() UI.TypeKeys(g, "Fax2", Keys.Enter)))
                Assert.Equal("Fax2", g.Cell(11, 1).Text)
                g.Cell(10, 2).Text = "string"
                ' A type the handler does not know is rejected with a "must match" message;
                ' changing it to "int" then sets the length to 4.
                Assert.Contains("must match", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.Sink(g).LeaveCell(10, 2, newRow, newCol, cancel))))
                g.Cell(10, 2).Text = "int"
                UI.Sink(g).CellChange(10, 2)
                Assert.Equal("4", g.Cell(10, 3).Text)
                ' EditRow for row 29 is expected to grow the sheet to 31 rows.
                UI.Sink(g).EditRow(29)
                Assert.Equal(31, g.Rows)
                Assert.Contains("number only", Assert.Single(UI.Answering(DialogResult.OK, Sub() UI.Sink(g).MaskError(1, 3))))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Demo5ChartsItsTableAndRecoloursAnEditedValue()
        Using form As frmDemo5 = UI.Open(Of frmDemo5)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            Assert.Equal(FlexCell.ChartTypeConstants.cellLine, g.Chart(28, 1).ChartType)
            g.Cell(4, 3).Text = "170"
            UI.Sink(g).CellChange(4, 3)
            UI.Sink(g).LeaveCell(4, 3, 4, 4, False)
            ' The grid reports ForeColor as an OLE colour in UInt32, so blue is converted the same
            ' way before comparing.
            Assert.Equal(CUInt(Drawing.ColorTranslator.ToOle(Drawing.Color.Blue)), g.Cell(4, 3).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub Demo6SetsItsPicturesBesideTheText()
        Using form As frmDemo6 = UI.Open(Of frmDemo6)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            Assert.Equal(3, g.Images.Count())
            Assert.Equal(New String() {"sample", "property", "method"}, New String() {g.Cell(3, 1).ImageKey, g.Cell(7, 2).ImageKey, g.Cell(8, 2).ImageKey})
            Assert.True(g.ReadOnly)
        End Using
    End Sub

    ''' <summary>
    ''' The amount is worked out from the row it is drawn in, after an edit and after a header click sorts
    ''' the rows; a click on Amount's header sorts by the amounts shown, largest first.
    ''' </summary>
    <Fact>
    Public Sub Demo7ComputesEachAmountFromItsRow()
        Using form As frmDemo7 = UI.Open(Of frmDemo7)()
            Dim g As AxFlexCell.AxGrid = Grid(form)
            ' Starts from the stored text and runs the same GetCellText handler the grid calls
            ' when drawing. For column 5 in rows 1 to 8 it replaces the text with price times
            ' quantity.
            Dim amount As Func(Of Integer, String) = Function(row)
                                                         Dim text As String = g.Cell(row, 5).Text, changed As Boolean
                                                         UI.Sink(g).GetCellText(row, 5, text, changed)
                                                         Return text
                                                     End Function
            g.Cell(3, 4).Text = "3"
            UI.Sink(g).CellChange(3, 4)
            ' Row 3 holds a price of 389, so a quantity of 3 gives 389 * 3 = 1167.
            Assert.Equal("1167", amount(3))
            ' The header click sorts by unit price ascending: 99, 291, 320, 341, 389, 389, 579,
            ' 592. This puts 291 at row 2 and the edited 389 row at row 5, so its amount follows
            ' the row.
            UI.ClickCell(g, 0, 3)
            Assert.Equal(New String() {"291", "1167"}, New String() {amount(2), amount(5)})
            ' Amount's column sorts descending, so the largest amount, 1167, comes first and the
            ' smallest, 99, comes last at row 8.
            UI.ClickCell(g, 0, 5)
            Assert.Equal(New String() {"1167", "99"}, New String() {amount(1), amount(8)})
        End Using
    End Sub
End Class
