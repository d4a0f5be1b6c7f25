' Shows an editable price list in a user-sortable grid, with data in rows 1 to 8 and the Amount
' column never stored. Whenever the grid asks for an Amount cell's text, GetCellText computes it
' as unit price times quantity. CellChange refreshes that cell after a price or quantity edit, so
' the product is recomputed. Only the price and quantity columns remain editable.
Option Strict Off
Option Explicit On 

Public Class frmDemo7

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
		Me.Close()
	End Sub

	Private Sub frmDemo7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		With AxGrid1
			.AutoRedraw = False
			' Users can sort by clicking a header, and the indicators below start ascending on
			' columns 1 to 4 and descending on Amount.
			.AllowUserSort = True
			.AllowUserResizing = False
			.DisplayFocusRect = False
            .SelectionMode = FlexCell.SelectionModeContrants.cellSelectionFree

			.Cols = 6

			.Column(1).UserSortIndicator = FlexCell.SortIndicatorConstants.cellSortIndicatorAscending
			.Column(2).UserSortIndicator = FlexCell.SortIndicatorConstants.cellSortIndicatorAscending
			.Column(3).UserSortIndicator = FlexCell.SortIndicatorConstants.cellSortIndicatorAscending
			.Column(4).UserSortIndicator = FlexCell.SortIndicatorConstants.cellSortIndicatorAscending
			.Column(5).UserSortIndicator = FlexCell.SortIndicatorConstants.cellSortIndicatorDescending

			.Column(0).Width = 18
			.Column(1).Width = 200
			.Column(2).Width = 153
			.Column(3).Width = 90
			.Column(4).Width = 75
			.Column(5).Width = 75

			.Column(3).Alignment = FlexCell.AlignmentConstants.cellRightCenter
			.Column(4).Alignment = FlexCell.AlignmentConstants.cellRightCenter
			.Column(5).Alignment = FlexCell.AlignmentConstants.cellRightCenter

            ' The value mask limits columns 3 to 5 to numbers, and only price and amount get two
            ' decimals.
            .Column(3).Mask = FlexCell.MaskConstants.cellValue
			.Column(4).Mask = FlexCell.MaskConstants.cellValue
			.Column(5).Mask = FlexCell.MaskConstants.cellValue

			.Column(3).DecimalLength = 2
			.Column(5).DecimalLength = 2

			' Name, company and the computed Amount are locked, so only price and quantity can be
			' edited.
			.Column(1).Locked = True
			.Column(2).Locked = True
			.Column(5).Locked = True

			.Cell(0, 3).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
			.Cell(0, 4).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
			.Cell(0, 5).Alignment = FlexCell.AlignmentConstants.cellCenterCenter

			.Cell(0, 1).Text = "Component Name"
			.Cell(0, 2).Text = "Company"
			.Cell(0, 3).Text = "Unit Price"
			.Cell(0, 4).Text = "Quantity"
			.Cell(0, 5).Text = "Amount"

			' Only columns 1 to 4 are filled, and column 5 is supplied by GetCellText.
			.Cell(1, 1).Text = "FlexCell Grid Control"
			.Cell(1, 2).Text = "FlexCell Studio"
			.Cell(1, 3).Text = "99"
			.Cell(1, 4).Text = "1"
			.Cell(2, 1).Text = "Spread V6.0"
			.Cell(2, 2).Text = "FarPoint Technologies"
			.Cell(2, 3).Text = "592"
			.Cell(2, 4).Text = "1"
			.Cell(3, 1).Text = "VSFlexGrid Pro V8.0 Q4 2003"
			.Cell(3, 2).Text = "ComponentOne"
			.Cell(3, 3).Text = "389"
			.Cell(3, 4).Text = "1"
			.Cell(4, 1).Text = "True DBGrid Pro"
			.Cell(4, 2).Text = "ComponentOne"
			.Cell(4, 3).Text = "389"
			.Cell(4, 4).Text = "1"

			.Cell(5, 1).Text = "itGrid"
			.Cell(5, 2).Text = "it-partners.com"
			.Cell(5, 3).Text = "579"
			.Cell(5, 4).Text = "1"

			.Cell(6, 1).Text = "Janus GridEX"
			.Cell(6, 2).Text = "Janus Systems"
			.Cell(6, 3).Text = "320"
			.Cell(6, 4).Text = "1"

			.Cell(7, 1).Text = "#Grid V2.0"
			.Cell(7, 2).Text = "Data Dynamics"
			.Cell(7, 3).Text = "291"
			.Cell(7, 4).Text = "1"

			.Cell(8, 1).Text = "ExpressQuantumGrid Suite V4.5.1"
			.Cell(8, 2).Text = "Developer Express"
			.Cell(8, 3).Text = "341"
			.Cell(8, 4).Text = "1"

			.AutoRedraw = True
			.CtlRefresh()

        End With
    End Sub

    Private Sub frmDemo7_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub

    Private Sub AxGrid1_ButtonClick(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_ButtonClickEvent) Handles AxGrid1.ButtonClick

    End Sub


    Private Sub AxGrid1_CellChange(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_CellChangeEvent) Handles AxGrid1.CellChange

        ' Only a price or quantity edit in a data row changes an amount, so only then is the
        ' matching column 5 cell refreshed, which makes the grid request its text again.
        If e.row >= 1 And e.row <= 8 And (e.col = 3 Or e.col = 4) Then
            AxGrid1.Cell(e.row, 5).Refresh()
        End If

    End Sub

    Private Sub AxGrid1_GetCellText(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_GetCellTextEvent) Handles AxGrid1.GetCellText

        ' This must match the data rows; other rows' column 5 text is left untouched.
        If e.row >= 1 And e.row <= 8 And e.col = 5 Then

            ' For row 2, 592 × 1 gives 592. With Option Strict Off, the Single product converts
            ' implicitly to the text string.
            e.text = AxGrid1.Cell(e.row, 3).SingleValue * AxGrid1.Cell(e.row, 4).LongValue
            ' This flags that the handler has supplied e.text for the cell.
            e.changed = True

        End If


    End Sub
End Class
