''' <summary>
''' Builds a worksheet-style FlexCell grid with a title, a two-row table of monthly figures, and
''' three charts on that table. The load handler fills rows 1 to 4 and colours every figure of 150
''' or more blue. It then merges and borders three cell areas below the table and anchors a chart in
''' each one. While the user edits, CellChange sets the mblnChanged flag. LeaveCell then recolours
''' the cell just left and refreshes the grid. The menu handlers close the form, hand the grid to a
''' modal page-setup dialog, or open the grid's print preview.
''' </summary>
Public Class frmDemo5
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only CellChange sets this flag, for rows up to 4, and only LeaveCell clears it after a
    ''' refresh.
    ''' </summary>
    Private mblnChanged As Boolean

	Private Sub frmDemo5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		With AxGrid1
			' Everything up to the re-enable and CtlRefresh at the end is set while redraw is off.
			.AutoRedraw = False
			'set grid dimensions
			.Rows = 40
			.Cols = 10
			.set_RowHeight(1, 30)
			.Column(1).Width = 100
			Dim iCol As Integer
			For iCol = 2 To 7
				.Column(iCol).Width = 70
			Next

			'enter text
			.Cell(1, 1).Text = "Telephone Expenditure Statistics"
			.Cell(2, 1).Text = "Month"
			.Cell(3, 1).Text = "Call Fee"
			.Cell(4, 1).Text = "Internet Charge"

			.Cell(2, 2).Text = "Jan"
			.Cell(2, 3).Text = "Feb"
			.Cell(2, 4).Text = "Mar"
			.Cell(2, 5).Text = "Apr"
			.Cell(2, 6).Text = "May"
			.Cell(2, 7).Text = "Jun"

			.Cell(3, 2).Text = "198"
			.Cell(3, 3).Text = "128"
			.Cell(3, 4).Text = "156"
			.Cell(3, 5).Text = "156"
			.Cell(3, 6).Text = "98"
			.Cell(3, 7).Text = "100"

			.Cell(4, 2).Text = "50"
			.Cell(4, 3).Text = "86"
			.Cell(4, 4).Text = "160"
			.Cell(4, 5).Text = "136"
			.Cell(4, 6).Text = "190"
			.Cell(4, 7).Text = "196"

			'Adding chart 1.
			With .Range(6, 1, 15, 7)
				.Merge()
				.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin)
			End With
			' The chart is anchored at the top-left cell of the merged area, so Chart(6, 1) gets
			' back the same chart.
			.AddChart(6, 1)
			With .Chart(6, 1)
				' Only this chart sets PlotBy; the other two keep the control's setting.
				.PlotBy = FlexCell.PlotTypeConstants.cellColumns
				' Rows 2 to 4 and columns 1 to 7 take in the month headers in row 2 and the series
				' names in column 1, around the figures in rows 3 to 4 and columns 2 to 7.
				.SetDataSource(2, 1, 4, 7)
				.ChartType = FlexCell.ChartTypeConstants.cell3DColumnClustered
				.DisplayDataLabels = True
				.ScaleFont = False
			End With

			'Adding chart 2.
			With .Range(17, 1, 26, 7)
				.Merge()
				.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin)
			End With
			.AddChart(17, 1)
			With .Chart(17, 1)
				.SetDataSource(2, 1, 4, 7)
				.ChartType = FlexCell.ChartTypeConstants.cellColumnClustered
				.ScaleFont = False
			End With
			'Adding chart 3.
			With .Range(28, 1, 37, 7)
				.Merge()
				.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin)
			End With
			.AddChart(28, 1)
			With .Chart(28, 1)
				.SetDataSource(2, 1, 4, 7)
				.ChartType = FlexCell.ChartTypeConstants.cellLine
				.DisplayDataLabels = True
				.ScaleFont = False
			End With

			'set cell attributes
			.Cell(1, 1).Font.Size = 11
			.Range(1, 1, 1, 7).Merge()
			.Range(1, 1, 2, 7).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
			.Range(3, 1, 4, 1).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
			.Range(3, 2, 4, 7).Alignment = FlexCell.AlignmentConstants.cellRightCenter
			' ToOle returns an Integer, which is converted to the UInt32 that the colour property
			' takes.
			.Range(2, 1, 2, 7).BackColor = CType(System.Drawing.ColorTranslator.ToOle(Color.Yellow), UInt32)

			'set borders
			With .Range(1, 1, 4, 7)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellInsideHorizontal, FlexCell.LineStyleConstants.cellThin)
				.set_Borders(FlexCell.EdgeConstants.cellInsideVertical, FlexCell.LineStyleConstants.cellThin)
			End With

			Dim iRow As Integer
			Dim iCol2 As Integer
			' Uses the same 150 threshold as LeaveCell; Val gives 0 for text that is not numeric,
			' so such text keeps the default colour. For example, 198 and 156 turn blue, while 128
			' and 98 stay as they are.
			For iRow = 3 To 4
				For iCol2 = 2 To 7
					If Val(AxGrid1.Cell(iRow, iCol2).Text) >= 150 Then
						.Cell(iRow, iCol2).ForeColor = CType(System.Drawing.ColorTranslator.ToOle(Color.Blue), UInt32)
					End If
				Next
			Next

			'set some useful default values for the pagesetup
			.PageSetup.CenterHorizontally = True
			' 37 rows and 7 columns reach the bottom of the third chart, whose area ends at row
			' 37, column 7.
			.PageSetup.PrintRows = 37
			.PageSetup.PrintColumns = 7

			.AutoRedraw = True
			.CtlRefresh()
		End With
	End Sub

	Private Sub frmDemo5_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		On Error Resume Next
		' Any error raised here is ignored, and the grid is stretched to fill the whole client
		' area.
		AxGrid1.SetBounds(0, 0, ClientRectangle.Width, ClientRectangle.Height)
	End Sub

	Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
		Me.Close()
	End Sub

	Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click
		Dim fPageSetup As New frmPageSetup
		' The dialog is given this grid before it is shown modally.
		fPageSetup.mGrid = AxGrid1
		fPageSetup.ShowDialog()
	End Sub

	Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
		Me.AxGrid1.PrintPreview()
	End Sub

	Private Sub AxGrid1_LeaveCell(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_LeaveCellEvent) Handles AxGrid1.LeaveCell
		' The Else branch sets black, so a figure edited from 156 to 98 loses its blue colour.
		If e.row >= 3 And e.row <= 4 And e.col >= 2 And e.col <= 7 Then
			If Val(AxGrid1.Cell(e.row, e.col).Text) >= 150 Then
				AxGrid1.Cell(e.row, e.col).ForeColor = CType(System.Drawing.ColorTranslator.ToOle(Color.Blue), UInt32)
			Else
				AxGrid1.Cell(e.row, e.col).ForeColor = CType(System.Drawing.ColorTranslator.ToOle(Color.Black), UInt32)
			End If
		End If
		' The flag is cleared before CtlRefresh, so each batch of edits in rows 1 to 4 causes one
		' refresh.
		If e.row <= 4 And mblnChanged Then
			mblnChanged = False
			AxGrid1.CtlRefresh()
		End If
	End Sub

	Private Sub AxGrid1_CellChange(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_CellChangeEvent) Handles AxGrid1.CellChange
		' Edits below row 4, in the chart areas, never set the flag.
		If e.row <= 4 Then
			mblnChanged = True
		End If
	End Sub

	Private Sub AxGrid1_ButtonClick(ByVal sender As System.Object, ByVal e As AxFlexCell.__Grid_ButtonClickEvent) Handles AxGrid1.ButtonClick
	End Sub
End Class
