''' <summary>
''' A form that turns the FlexCell grid AxGrid1 into a property sheet with collapsible groups. Load
''' builds four groups of name/value rows under header rows whose column-1 image marks the state:
''' Image2 means expanded, Image1 collapsed. Clicking a header swaps the image and hides or restores
''' its group through SetRowHeight by setting row heights to 0 or 18. ButtonClick and ComboDropDown
''' pick their behaviour by row number, so the row layout from Load is shared state for every
''' handler. Resize keeps the grid filling the client area.
''' </summary>
Public Class frmDemo3
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' Sets rows Row1 through Row2 inclusive to Height, with a height of 0 hiding them. Redraw is
	''' off during the loop and a single refresh follows, so the grid repaints once rather than once
	''' per row. If Row1 is greater than Row2, no rows change, but the grid is still refreshed.
	''' </summary>
	Private Sub SetRowHeight(ByVal Row1 As Long, ByVal Row2 As Long, ByVal Height As Long)
		Dim r As Integer
		AxGrid1.AutoRedraw = False
		For r = Row1 To Row2
			AxGrid1.set_RowHeight(r, Height)
		Next
		AxGrid1.AutoRedraw = True
		AxGrid1.CtlRefresh()
	End Sub
	Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
		Me.Close()
	End Sub

	Private Sub frmDemo3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim AppPath As String
		Dim iPosition As Integer

		' Redraw stays off for the whole build and is turned back on, with one refresh, at the end
		' of Load.
		AxGrid1.AutoRedraw = False

		'define columns and rows
		AxGrid1.Cols = 4
		' Row 0 is hidden below, so rows 1 to 21 hold the four groups: 1–9, 10–14, 15–16 and
		' 17–21.
		AxGrid1.Rows = 22

		'set first column and row hidden
		AxGrid1.set_RowHeight(0, 0)
		AxGrid1.Column(0).Width = 0

		'make whole rows selectable
		AxGrid1.SelectionMode = 3 'WholeRow
		AxGrid1.DisplayFocusRect = False
		AxGrid1.ReadOnlyFocusRect = 0

		'set scrollbars to horizontal
		AxGrid1.ScrollBars = 2 'Horizontal

		'make borders visible
		AxGrid1.CellBorderColor = AxGrid1.GridColor
		' Cell borders take the original grid colour, and the grid lines are then painted in the
		' background colour. Only the ranges given explicit borders show lines.
		AxGrid1.GridColor = AxGrid1.BackColor1

		' Puts borders around every cell of the name and value columns, from row 1 to the last
		' row.
		With AxGrid1.Range(1, 2, AxGrid1.Rows - 1, 3)
			.set_Borders(0, 1)
			.set_Borders(1, 1)
			.set_Borders(2, 1)
			.set_Borders(3, 1)
			.set_Borders(5, 1)
			.set_Borders(4, 1)
		End With

		' iPosition points just past the last backslash, e.g. "C:\app\demo.exe" gives 7 and AppPath
		' "C:\app\". With no backslash iPosition is 0 and AppPath is empty.
		iPosition = Reflection.Assembly.GetExecutingAssembly.Location.LastIndexOf("\") + 1
		AppPath = Reflection.Assembly.GetExecutingAssembly.Location.Substring(0, iPosition)

		'make fixed rows with buttons
		AxGrid1.Range(1, 1, AxGrid1.Rows - 1, 1).Alignment = 10

        ' The images are read from files next to the executable. Their keys are what ClickEvent
        ' compares to decide whether a group is open.
        AxGrid1.Images.Add(AppPath & "Image1.bmp", "Image1")
        AxGrid1.Images.Add(AppPath & "Image2.bmp", "Image2")

		' Headers start with Image2 because their rows begin at the default height, which is the
		' expanded state.
		AxGrid1.Cell(1, 1).SetImage("Image2")
		AxGrid1.Cell(1, 2).Text = "Appearance"
		AxGrid1.Cell(1, 2).Font.Bold = True
		AxGrid1.Range(1, 2, 1, 3).Merge()

		'set celltypes
		AxGrid1.Cell(2, 3).CellType = 1 'Combo
		' These combo rows 2, 4 and 7 are the ones ComboDropDown fills with items.
		AxGrid1.Cell(4, 3).CellType = 1 'Combo
		AxGrid1.Cell(7, 3).CellType = 1 'Combo
		' The CellType 4 rows 3, 6, 8, 9 and 16 are exactly the rows ButtonClick handles.
		AxGrid1.Cell(3, 3).CellType = 4 'Colorbox
		AxGrid1.Cell(6, 3).CellType = 4 'Colorbox
		AxGrid1.Cell(8, 3).CellType = 4 'Colorbox
		AxGrid1.Cell(9, 3).CellType = 4 'Colorbox

		AxGrid1.Cell(2, 2).Text = "Appearance"
		AxGrid1.Cell(2, 3).Text = "1 - 3D"
		AxGrid1.Cell(3, 2).Text = "BackColor"
		AxGrid1.Cell(3, 3).Text = "&HFFFFFF"
		AxGrid1.Cell(4, 2).Text = "BorderStyle"
		AxGrid1.Cell(4, 3).Text = "0 - None"
		AxGrid1.Cell(5, 2).Text = "Caption"
		AxGrid1.Cell(5, 3).Text = "Form1"
		AxGrid1.Cell(6, 2).Text = "FillColor"
		AxGrid1.Cell(6, 3).Text = "&HFFFFFF"
		AxGrid1.Cell(7, 2).Text = "FillStyle"
		AxGrid1.Cell(7, 3).Text = "0 - Solid"
		AxGrid1.Cell(8, 2).Text = "ForeColor"
		AxGrid1.Cell(8, 3).Text = "&H000000"
		AxGrid1.Cell(9, 2).Text = "Picture"
		AxGrid1.Cell(9, 3).Text = "Image1.bmp"

		AxGrid1.Cell(10, 1).SetImage("Image2")
		AxGrid1.Cell(10, 2).Text = "Behavior"
		AxGrid1.Cell(10, 2).Font.Bold = True
		AxGrid1.Range(10, 2, 10, 3).Merge()

		'set celltypes
		AxGrid1.Cell(12, 3).CellType = 1 'Combo
		AxGrid1.Cell(13, 3).CellType = 1 'Combo
		AxGrid1.Cell(14, 3).CellType = 1 'Combo
		AxGrid1.Cell(11, 3).CellType = 1 'Combo


		AxGrid1.Cell(11, 2).Text = "AutoRedraw"
		AxGrid1.Cell(11, 3).Text = "False"
		AxGrid1.Cell(12, 2).Text = "ClipControls"
		AxGrid1.Cell(12, 3).Text = "True"
		AxGrid1.Cell(13, 2).Text = "Enabled"
		AxGrid1.Cell(13, 3).Text = "True"
		AxGrid1.Cell(14, 2).Text = "Visible"
		AxGrid1.Cell(14, 3).Text = "True"

		AxGrid1.Cell(15, 1).SetImage("Image2")
		AxGrid1.Cell(15, 2).Text = "Font"
		AxGrid1.Cell(15, 2).Font.Bold = True
		AxGrid1.Range(15, 2, 15, 3).Merge()

		'set celltypes
		AxGrid1.Cell(16, 3).CellType = 4 'Fontfamily

		AxGrid1.Cell(16, 2).Text = "Font"
		AxGrid1.Cell(16, 3).Text = "Tahoma"

		AxGrid1.Cell(17, 1).SetImage("Image2")
		AxGrid1.Cell(17, 2).Text = "Position"
		AxGrid1.Cell(17, 2).Font.Bold = True
		AxGrid1.Range(17, 2, 17, 3).Merge()
		AxGrid1.Cell(18, 2).Text = "Height"
		AxGrid1.Cell(18, 3).Text = "2000"
		AxGrid1.Cell(19, 2).Text = "Left"
		AxGrid1.Cell(19, 3).Text = "280"
		AxGrid1.Cell(20, 2).Text = "Top"
		AxGrid1.Cell(20, 3).Text = "360"
		AxGrid1.Cell(21, 2).Text = "Width"
		AxGrid1.Cell(21, 3).Text = "3600"

		AxGrid1.Column(1).Width = 18
		AxGrid1.Column(2).Width = 80
		AxGrid1.Column(3).Width = 109

		' Locking the image and name columns leaves only the values in column 3 editable.
		AxGrid1.Column(1).Locked = True
		AxGrid1.Column(2).Locked = True

		'adjust font in the combolist
		With AxGrid1.ComboBox(0)
			' One shared drop-down list, ComboBox(0), serves every combo cell, so its font is
			' matched to the grid once here.
			.Locked = True
			.Font.Name = AxGrid1.DefaultFont.Name
			.Font.Size = AxGrid1.DefaultFont.Size
		End With

		AxGrid1.AutoRedraw = True
		AxGrid1.CtlRefresh()
	End Sub


	Private Sub frmDemo3_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error from SetBounds is ignored, so a failed resize does not stop the form.
        On Error Resume Next
        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
	End Sub


	Private Sub AxGrid1_AfterUserSort(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_AfterUserSortEvent) Handles AxGrid1.AfterUserSort

	End Sub

	Private Sub AxGrid1_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxGrid1.ClickEvent
		With AxGrid1
			' Only header cells carry these keys. A click on any other cell matches neither branch
			' and changes nothing.
			If .ActiveCell.ImageKey = "Image1" Then
				.ActiveCell.SetImage("Image2")
				' The header rows and row ranges here must match the layout built in frmDemo3_Load;
				' adding a property row means shifting these numbers.
				Select Case .ActiveCell.Row
					Case 1
						' For example, clicking the row-1 header while it shows Image1 switches it
						' to Image2 and restores rows 2–9 to height 18.
						SetRowHeight(2, 9, 18)
					Case 10
						SetRowHeight(11, 14, 18)
					Case 15
						SetRowHeight(16, 16, 18)
					Case 17
						SetRowHeight(18, 21, 18)
				End Select
			' The expanded state: the header switches to Image1 and its rows collapse to height 0.
			ElseIf .ActiveCell.ImageKey = "Image2" Then
				.ActiveCell.SetImage("Image1")
				Select Case .ActiveCell.Row
					Case 1
						SetRowHeight(2, 9, 0)
					Case 10
						SetRowHeight(11, 14, 0)
					Case 15
						SetRowHeight(16, 16, 0)
					Case 17
						SetRowHeight(18, 21, 0)
				End Select
			End If
		End With
	End Sub

	Private Sub AxGrid1_ButtonClick(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_ButtonClickEvent) Handles AxGrid1.ButtonClick
		With AxGrid1
			' Each case restores a fixed value text for its row. Rows without a case, such as the
			' combo rows, are left unchanged.
			Select Case e.row
				Case 3
					.ActiveCell.Text = "&HFFFFFF"
				Case 6
					.ActiveCell.Text = "&HFFFFFF"
				Case 8
					.ActiveCell.Text = "&H000000"
				Case 9
					.ActiveCell.Text = "(None)"
				Case 16
					.ActiveCell.Text = "Arial"
			End Select
		End With
	End Sub


	Private Sub AxGrid1_ComboDropDown(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_ComboDropDownEvent) Handles AxGrid1.ComboDropDown

		With AxGrid1
			' Items are added by the row being opened, so each combo row gets its own list in the
			' shared ComboBox(0). Rows 11–14 share the same True/False pair.
			Select Case e.row
				Case 2 ' Appearance
					.ComboBox(0).AddItem("0 - Flat")
					.ComboBox(0).AddItem("1 - 3D")

				Case 4 ' BorderStyle
					.ComboBox(0).AddItem("0 - None")
					.ComboBox(0).AddItem("1 - Fixed Single")
					.ComboBox(0).AddItem("2 - Sizable")
					.ComboBox(0).AddItem("3 - Fixed Dialog")
					.ComboBox(0).AddItem("4 - Fixed ToolWindow")
					.ComboBox(0).AddItem("5 - Sizable ToolWindow")

				Case 7 ' Fillstyle
					.ComboBox(0).AddItem("0 - Solid")
					.ComboBox(0).AddItem("1 - Transparent")

				Case 11, 12, 13, 14  ' Autoredraw, ClipControls, Enabled and Visible
					.ComboBox(0).AddItem("True")
					.ComboBox(0).AddItem("False")
			End Select
		End With
	End Sub
End Class
