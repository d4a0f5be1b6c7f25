' Turns a FlexCell grid into an editor for a table's column definitions, with columns for field
' name, type, length, null flag and description. Load sets up the six grid columns, fills the type
' drop-down, seeds nine sample rows and pads the grid to 30 rows. While the user edits, LeaveCell
' rejects duplicate names and types that are not in the drop-down list. CellChange fills in the
' length through GetDefaultLength whenever the type changes, and EditRow appends a blank row when
' the last row is edited. Resize keeps the grid filling the form's client area.
Partial Class frmDemo4

    ''' <summary>
    ''' Matches the type name exactly, so the caller lower-cases it first. For example, "VarChar"
    ''' becomes "varchar" and gives "50". The result goes straight into the Length cell, so
    ''' sql_variant and any unknown name blank that cell.
    ''' </summary>
    Private Function GetDefaultLength(ByRef strType As String) As String
        Select Case strType
            Case "bigint"
                Return "8"
            Case "binary"
                Return "50"
            Case "bit"
                Return "1"
            Case "char"
                Return "10"
            Case "datetime"
                Return "8"
            Case "decimal"
                Return "9"
            Case "float"
                Return "8"
            Case "image"
                Return "16"
            Case "int"
                Return "4"
            Case "money"
                Return "8"
            Case "nchar"
                Return "10"
            Case "ntext"
                Return "16"
            Case "numeric"
                Return "9"
            Case "nvarchar"
                Return "50"
            Case "real"
                Return "4"
            Case "smalldatetime"
                Return "4"
            Case "smallint"
                Return "2"
            Case "smallmoney"
                Return "4"
            Case "sql_variant"
                Return ""
            Case "text"
                Return "16"
            Case "timestamp"
                Return "8"
            Case "tinyint"
                Return "1"
            Case "uniqueidentifier"
                Return "16"
            Case "varbinary"
                Return "50"
            Case "varchar"
                Return "50"
            Case Else
                Return ""
        End Select
    End Function


    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    Private Sub frmDemo4_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error raised by SetBounds during a resize is ignored instead of being reported.
        On Error Resume Next
        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub


    ''' <summary>
    ''' Raised when typed text breaks a column mask. Only the name and length columns have a message
    ''' here. The type column also has a letter mask, so input it rejects gets no message.
    ''' </summary>
    Private Sub AxGrid1_MaskError(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_MaskErrorEvent) Handles AxGrid1.MaskError
        Select Case e.col
            Case 1
                MsgBox("Field name is limited to character and number only.", MsgBoxStyle.Critical)
            Case 3
                MsgBox("Length is limited to number only", MsgBoxStyle.Critical)
        End Select
    End Sub

    Private Sub AxGrid1_LeaveCell(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_LeaveCellEvent) Handles AxGrid1.LeaveCell
        Dim i As Integer
        If e.col = 1 Then
            Dim strText, str As String
            ' Names are compared trimmed and upper-cased, so "Tel" and "TEL" count as duplicates.
            ' Blank names skip the duplicate check.
            strText = UCase(Trim(AxGrid1.Cell(e.row, 1).Text))
            If strText <> "" Then
                ' Both loops start at row 1 so the header row is skipped. Together they scan every
                ' row except the one being left. Setting e.cancel keeps the user in the cell until
                ' the clash is fixed.
                For i = 1 To e.row - 1
                    str = UCase(AxGrid1.Cell(i, 1).Text)
                    If str = strText Then
                        MsgBox("Field '" & AxGrid1.Cell(e.row, 1).Text & "' exists already.", MsgBoxStyle.Critical)
                        e.cancel = True
                        Exit Sub
                    End If
                Next
                For i = e.row + 1 To AxGrid1.Rows - 1
                    str = UCase(AxGrid1.Cell(i, 1).Text)
                    If str = strText Then
                        MsgBox("Field '" & AxGrid1.Cell(e.row, 1).Text & "' exists already.", MsgBoxStyle.Critical)
                        e.cancel = True
                        Exit Sub
                    End If
                Next
            End If
            ' A named row with no type gets char with length 10, which matches
            ' GetDefaultLength("char"), and Null set to 1.
            If Trim(AxGrid1.Cell(e.row, 1).Text) <> "" Then
                If UCase(AxGrid1.Cell(e.row, 2).Text) = "" Then
                    AxGrid1.Cell(e.row, 2).Text = "char"
                    AxGrid1.Cell(e.row, 3).Text = "10"
                    AxGrid1.Cell(e.row, 4).Text = "1"
                End If
            End If
        ElseIf e.col = 2 Then
            ' Validation applies only when the row has a name or a type, so fully empty spare rows
            ' can be left freely. A FindItem result of -1 means the text is not in the drop-down
            ' list.
            If ((AxGrid1.Cell(e.row, 1).Text <> "") Or (AxGrid1.Cell(e.row, 2).Text <> "")) AndAlso (AxGrid1.ComboBox(2).FindItem(Trim(AxGrid1.Cell(e.row, 2).Text), 0, False) = -1) Then
                MsgBox("Input item must match with an item in the list.", MsgBoxStyle.Critical)
                e.cancel = True
            End If
        End If
    End Sub

    Private Sub AxGrid1_EditRow(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_EditRowEvent) Handles AxGrid1.EditRow
        ' Editing the bottom row adds a blank row, so there is always a free row below the last
        ' one in use.
        If e.row = AxGrid1.Rows - 1 Then
            AxGrid1.AddItem("", True)
        End If
    End Sub

    Private Sub AxGrid1_CellChange(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_CellChangeEvent) Handles AxGrid1.CellChange
        ' Any change of type overwrites the Length cell with the default, which discards a length
        ' the user typed. Picking nvarchar, for example, sets it to 50. Null is set to 1 only when
        ' it is still empty.
        If e.col = 2 Then
            AxGrid1.Cell(e.row, 3).Text = GetDefaultLength(LCase(AxGrid1.Cell(e.row, 2).Text))
            If AxGrid1.Cell(e.row, 4).Text = "" Then
                AxGrid1.Cell(e.row, 4).Text = "1"
            End If
        End If
    End Sub

    Private Sub frmDemo4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With AxGrid1
            .DisplayFocusRect = False

            ' Column 0 is the narrow row-header column. Columns 1 to 5 hold the data, and the
            ' event handlers above refer to them by these indexes.
            .Cols = 6
            .Cell(0, 1).Text = "Field"
            .Cell(0, 2).Text = "Type"
            .Cell(0, 3).Text = "Length"
            .Cell(0, 4).Text = "Null"
            .Cell(0, 5).Text = "Description"

            .Column(1).CellType = FlexCell.TypeConstants.cellTextBox
            .Column(2).CellType = FlexCell.TypeConstants.cellComboBox
            .Column(3).CellType = FlexCell.TypeConstants.cellTextBox
            .Column(4).CellType = FlexCell.TypeConstants.cellCheckBox
            .Column(5).CellType = FlexCell.TypeConstants.cellTextBox

            .Column(1).Mask = FlexCell.MaskConstants.cellLetter
            .Column(2).Mask = FlexCell.MaskConstants.cellLetter
            ' The numeric mask with zero decimals and MaxLength 3 allows whole lengths up to 999.
            ' Keys that break a mask raise MaskError.
            .Column(3).Mask = FlexCell.MaskConstants.cellNumeric
            .Column(3).DecimalLength = 0

            .Column(1).MaxLength = 16
            .Column(2).MaxLength = 16
            .Column(3).MaxLength = 3

            .Column(0).Width = 20
            .Column(1).Width = 140
            .Column(2).Width = 120
            .Column(3).Width = 80
            .Column(4).Width = 80
            .Column(5).Width = 170
        End With

        ' LeaveCell checks the Type column against this list, and each entry has a matching case
        ' in GetDefaultLength.
        With AxGrid1.ComboBox(2)
            .Clear()
            .AddItem("bigint")
            .AddItem("binary")
            .AddItem("bit")
            .AddItem("char")
            .AddItem("datetime")
            .AddItem("decimal")
            .AddItem("float")
            .AddItem("image")
            .AddItem("int")
            .AddItem("money")
            .AddItem("nchar")
            .AddItem("ntext")
            .AddItem("numeric")
            .AddItem("nvarchar")
            .AddItem("real")
            .AddItem("smalldatetime")
            .AddItem("smallint")
            .AddItem("smallmoney")
            .AddItem("sql_variant")
            .AddItem("text")
            .AddItem("timestamp")
            .AddItem("tinyint")
            .AddItem("uniqueidentifier")
            .AddItem("varbinary")
            .AddItem("varchar")
        End With

        With AxGrid1
            ' Setting Rows to 1 leaves only the header before seeding. Each AddItem string is
            ' split on tabs into columns 1 to 5. Setting Rows to 30 afterwards pads the grid with
            ' blank editable rows.
            .Rows = 1
            .AddItem("SupplierCode" & vbTab & "char" & vbTab & "5" & vbTab & "0" & vbTab & "Supplier Code", False)
            .AddItem("SupplierName" & vbTab & "varchar" & vbTab & "50" & vbTab & "0" & vbTab & "Supplier Name", False)
            .AddItem("Tel" & vbTab & "varchar" & vbTab & "20" & vbTab & "1" & vbTab & "Tel", False)
            .AddItem("Fax" & vbTab & "varchar" & vbTab & "20" & vbTab & "1" & vbTab & "Fax", False)
            .AddItem("Email" & vbTab & "varchar" & vbTab & "30" & vbTab & "1" & vbTab & "Email", False)
            .AddItem("Quota" & vbTab & "money" & vbTab & "8" & vbTab & "1" & vbTab & "Quota", False)
            .AddItem("LogUser" & vbTab & "varchar" & vbTab & "16" & vbTab & "0" & vbTab & "Operator ID", False)
            .AddItem("LogType" & vbTab & "char" & vbTab & "1" & vbTab & "0" & vbTab & "Modification Flag", False)
            .AddItem("LogDateTime" & vbTab & "datetime" & vbTab & "8" & vbTab & "0" & vbTab & "Modification Date", False)
            .Rows = 30
        End With
    End Sub

    Private Sub AxGrid1_ButtonClick(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_ButtonClickEvent) Handles AxGrid1.ButtonClick
    End Sub
End Class
