''' <summary>
''' The form fills a single grid control with one demo column per cell editor (text box, combo box,
''' check box, calendar, button and hyperlink), then reacts to resizing, button-cell clicks and two
''' menu commands. The load handler fixes the column layout, types and colors and fills the combo
''' list. The add-items menu rebuilds the rows in bulk. The column types set at load decide which
''' editor every row added later shows.
''' </summary>
Public Class frmDemo1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmDemo1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With AxGrid1
            ' Seven columns: row 0 holds the headers, column 0 is hidden by its zero width below,
            ' and columns 1 to 6 each get one editor type.
            .Cols = 7
            .DisplayFocusRect = False
            .AllowUserResizing = False
            .Appearance = FlexCell.AppearanceConstants.Flat
            .ScrollBarStyle = FlexCell.AppearanceConstants.Flat
            .FixedRowColStyle = FlexCell.AppearanceConstants.Flat

            ' RGB builds an OLE color that FromOle turns into a .NET Color; fixed cells and the
            ' empty background share one blue so they blend.
            .BackColorFixed = System.Drawing.ColorTranslator.FromOle(RGB(90, 158, 214))
            .BackColorFixedSel = System.Drawing.ColorTranslator.FromOle(RGB(110, 180, 230))
            .BackColorBkg = System.Drawing.ColorTranslator.FromOle(RGB(90, 158, 214))
            .BackColorScrollBar = System.Drawing.ColorTranslator.FromOle(RGB(231, 235, 247))
            .BackColor1 = System.Drawing.ColorTranslator.FromOle(RGB(231, 235, 247))
            .BackColor2 = System.Drawing.ColorTranslator.FromOle(RGB(239, 243, 255))
            .GridColor = System.Drawing.ColorTranslator.FromOle(RGB(148, 190, 231))

            .Cell(0, 1).Text = "TextBox"
            .Cell(0, 2).Text = "ComboBox"
            .Cell(0, 3).Text = "CheckBox"
            .Cell(0, 4).Text = "Calendar"
            .Cell(0, 5).Text = "Button"
            .Cell(0, 6).Text = "HyperLink"

            .Column(1).CellType = FlexCell.TypeConstants.cellTextBox
            .Column(2).CellType = FlexCell.TypeConstants.cellComboBox
            .Column(3).CellType = FlexCell.TypeConstants.cellCheckBox
            .Column(4).CellType = FlexCell.TypeConstants.cellCalendar
            .Column(5).CellType = FlexCell.TypeConstants.cellButton
            .Column(6).CellType = FlexCell.TypeConstants.cellHyperLink

            ' Typed text in the combo column is capped at four characters, the length of the code
            ' that starts each list item.
            .Column(2).MaxLength = 4
            .Column(4).FormatString = "mm-dd-yyyy"

            .Column(0).Width = 0
            .Column(1).Width = 100
            .Column(2).Width = 100
            .Column(3).Width = 70
            .Column(4).Width = 100
            .Column(5).Width = 100
            .Column(6).Width = 140

            ' Only data rows present at load time are covered; ForeColor takes an unsigned OLE
            ' value, so the .NET color is converted back with ToOle.
            .Range(1, 6, .Rows - 1, 6).ForeColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
        End With

        With AxGrid1.ComboBox(2)
            ' A fixed-width font keeps the code and number parts of the items aligned.
            .Font.Name = "Courier New"

            .AddItem("AAAA - 001")
            .AddItem("AAAB - 002")
            .AddItem("ABCC - 003")
            .AddItem("ABCD - 004")
            .AddItem("BAAA - 005")
            .AddItem("BBCC - 006")
            .AddItem("CABC - 007")
            .AddItem("CABB - 008")
            .AddItem("CBAA - 009")
            .AddItem("DABC - 010")
        End With

    End Sub

    Private Sub frmDemo1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error raised while resizing is skipped, so this handler never throws.
        On Error Resume Next

        'Keep the grid fill the window
        With AxGrid1
            .SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
        End With
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    Private Sub AxGrid1_ButtonClick(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_ButtonClickEvent) Handles AxGrid1.ButtonClick
        ' Cancelling the prompt returns an empty string, which clears the clicked cell.
        AxGrid1.Cell(e.row, e.col).Text = InputBox("Please input your name:", "Input")
    End Sub

    Private Sub mnuAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItem.Click
        Dim i As Long

        ' Keeping only the header row makes repeated clicks replace the rows rather than append to
        ' them.
        AxGrid1.Rows = 1

        ' Painting is suspended for the bulk add; it is restored and the grid repainted once
        ' afterwards.
        AxGrid1.AutoRedraw = False

        For i = 1 To 2000
            ' Fields are tab-separated; the date field is today plus i days, so row 1 is tomorrow
            ' and row 2000 is 2000 days ahead.
            AxGrid1.AddItem("Row " & i & vbTab & "AAAA" & vbTab & "1" & vbTab & DateAdd(DateInterval.Day, i, Now.Date) & vbTab & "readme.txt" & vbTab & "http://www.solmelix.com", False)
        Next

        AxGrid1.AutoRedraw = True
        AxGrid1.CtlRefresh()

        MsgBox("OK")
    End Sub

End Class
