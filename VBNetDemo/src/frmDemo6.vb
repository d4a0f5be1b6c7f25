' Builds a read-only grid page on load that demonstrates image cells. It has a merged title row, a
' picture beside wrapped explanatory text, and a bordered table that pairs object names with
' property or method icons. All images are loaded from files next to the running assembly and
' registered under keys, and every later SetImage call refers to those keys. Redraw stays off
' while the cells are filled and is switched back on with one refresh at the end. The other
' handlers stretch the grid over the form, open a print preview and close the form.
Option Strict Off
Option Explicit On 

Public Class frmDemo6

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub frmDemo6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Redraw is switched off so that each of the many cell writes below does not repaint the
        ' grid, and it is restored at the end of this handler.
        AxGrid1.AutoRedraw = False


        ' Column 0 is kept for row headings, so Cols = 4 leaves content columns 1 to 3, which are
        ' labelled A, B and C in row 0 below.
        AxGrid1.Cols = 4
        AxGrid1.ReadOnlyFocusRect = FlexCell.FocusrectConstants.Solid
        AxGrid1.DisplayRowIndex = True
        AxGrid1.GridColor = System.Drawing.Color.White
        AxGrid1.PageSetup.CenterHorizontally = True
        AxGrid1.PageSetup.LeftMargin = 1
        AxGrid1.PageSetup.RightMargin = 1
        ' Row 1 holds the large title and row 3 holds the picture and the long text, so only these
        ' two rows get extra height.
        AxGrid1.set_RowHeight(1, 50)
        AxGrid1.set_RowHeight(3, 160)
        AxGrid1.Column(1).Width = 140
        AxGrid1.Column(2).Width = 20
        AxGrid1.Column(3).Width = 450

        AxGrid1.Cell(0, 1).Text = "A"
        AxGrid1.Cell(0, 2).Text = "B"
        AxGrid1.Cell(0, 3).Text = "C"

        With AxGrid1.Cell(1, 1)
            .Text = "A grid with excellent picture and text"
            .Alignment = FlexCell.AlignmentConstants.cellCenterCenter
            .Font.Size = 16
            .Font.Bold = True
        End With

        ' Merging columns 1 to 3 lets the centred title span the full 610 width (140 + 20 + 450).
        AxGrid1.Range(1, 1, 1, 3).Merge()

        Dim appPath As String
        Dim iIndex As Integer
        ' The index is one past the last backslash, so the folder keeps its trailing separator:
        ' "C:\App\demo.exe" gives 6 + 1 = 7, and Substring(0, 7) is "C:\App\".
        iIndex = System.Reflection.Assembly.GetExecutingAssembly().Location.LastIndexOf("\") + 1
        appPath = System.Reflection.Assembly.GetExecutingAssembly().Location.Substring(0, iIndex)


        ' These keys must be added before the SetImage calls that name them.
        AxGrid1.Images _
.Add(appPath + "sample.gif", "sample")
        AxGrid1.Images _
.Add(appPath + "property.gif", "property")
        AxGrid1.Images _
        .Add(appPath + "method.gif", "method")

        AxGrid1.Cell(3, 1).SetImage("sample")
        ' The picture cell spans columns 1 and 2, giving it 160 of width next to the text column.
        AxGrid1.Range(3, 1, 3, 2).Merge()

        With AxGrid1.Cell(3, 3)
            ' Wrapping is needed because the three paragraphs must fit inside the 450-wide,
            ' 160-high cell.
            .WrapText = True
            .Alignment = FlexCell.AlignmentConstants.cellLeftCenter

            .Text = "    Since V2.18, FlexCell Grid Control provides image cell. Using this new feature, you can create a grid with excellent picture and text easily." + vbCrLf + vbCrLf + _
           "    The alignment of the image in a cell can be changed by setting Alignment Property of the cell. If the horizontal alignment type of the cell is General, the image will zoom automatically according to the cell width to fill up the cell horizontally. If the vertical alignment type of the cell is General, the image will zoom automatically according to the cell height to fill up the cell vertically." + vbCrLf + vbCrLf + _
           "    This example program is to demonstrate how to set image for cell. If you are using FlexCell grid designer, you can work out a same grid without any programming."
        End With

        With AxGrid1.Cell(5, 1)
            .Font.Bold = True
            .Text = "Related programming interfaces"
        End With

        AxGrid1.Cell(6, 1).Text = "Object name"
        AxGrid1.Cell(6, 2).Text = "Programming interface"
        ' The heading spans column 2, which holds the icon, and column 3, which holds the member
        ' name, because both together describe one interface.
        AxGrid1.Range(6, 2, 6, 3).Merge()

        ' ToOle turns the colour into an OLE colour integer, and it is cast because BackColor
        ' takes a UInt32.
        AxGrid1.Range(6, 1, 6, 3).BackColor = CType(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(240, 240, 240)), UInt32)

        AxGrid1.Cell(7, 1).Text = "Grid"
        ' Rows 7 to 15 follow one pattern: object name in column 1, a "property" or "method" icon
        ' in column 2 and the member name in column 3.
        AxGrid1.Cell(7, 2).SetImage("property")
        AxGrid1.Cell(7, 3).Text = "Images"

        AxGrid1.Cell(8, 1).Text = "Images"
        AxGrid1.Cell(8, 2).SetImage("method")
        AxGrid1.Cell(8, 3).Text = "Add"

        AxGrid1.Cell(9, 1).Text = "Images"
        AxGrid1.Cell(9, 2).SetImage("method")
        AxGrid1.Cell(9, 3).Text = "Count"

        AxGrid1.Cell(10, 1).Text = "Images"
        AxGrid1.Cell(10, 2).SetImage("method")
        AxGrid1.Cell(10, 3).Text = "Item"

        AxGrid1.Cell(11, 1).Text = "Images"
        AxGrid1.Cell(11, 2).SetImage("method")
        AxGrid1.Cell(11, 3).Text = "Remove"

        AxGrid1.Cell(12, 1).Text = "Image"
        AxGrid1.Cell(12, 2).SetImage("property")
        AxGrid1.Cell(12, 3).Text = "Key"

        AxGrid1.Cell(13, 1).Text = "Image"
        AxGrid1.Cell(13, 2).SetImage("property")
        AxGrid1.Cell(13, 3).Text = "Picture"

        AxGrid1.Cell(14, 1).Text = "Cell"
        AxGrid1.Cell(14, 2).SetImage("method")
        AxGrid1.Cell(14, 3).Text = "SetImage"

        AxGrid1.Cell(15, 1).Text = "Cell"
        AxGrid1.Cell(15, 2).SetImage("property")
        AxGrid1.Cell(15, 3).Text = "ImageKey"


        With AxGrid1.Range(7, 1, 15, 3)
            .FontName = "Tahoma"
            .FontSize = 8
        End With

        ' This centres the icons in the narrow 20-wide column.
        AxGrid1.Range(7, 2, 15, 2).Alignment = FlexCell.AlignmentConstants.cellCenterCenter

        ' The left, top and right edges of the table range (rows 6 to 15) get a thin line here,
        ' and the bottom edge gets one just after.
        With AxGrid1.Range(6, 1, 15, 3)
            .set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin)
            .set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin)
            .set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin)
        End With

        AxGrid1.Range(6, 1, 15, 3).set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin)

        AxGrid1.ReadOnly = True
        ' Redraw comes back on last, and CtlRefresh paints the finished grid in one pass.
        AxGrid1.AutoRedraw = True
        AxGrid1.CtlRefresh()
    End Sub

    Private Sub frmDemo6_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error raised by SetBounds during a resize is ignored.
        On Error Resume Next
        ' The grid is kept anchored at the origin and sized to the whole client area.
        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub

	Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
		' The preview uses the PageSetup centring and margins that were set on load.
		AxGrid1.PrintPreview(75)
	End Sub

	Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
		Me.Close()
	End Sub

End Class
