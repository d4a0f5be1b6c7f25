Partial Class frmDemo2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportHTML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToExcel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadFromXML As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenSample1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenSample2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOperate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetTextColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBkColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_LeftTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_LeftCenter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_LeftBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_CenterTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_CenterCenter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_CenterBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_RightTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_RightCenter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetAlignment_RightBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFont As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_Arial As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_Courier As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_CourierNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_Tahoma As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_TimesNewRoman As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontName_Verdana As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_24 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontSize_36 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontBold As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontItalic As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetFontUnderline As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetWrapText As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancelWrapText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_Top As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_Bottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_Left As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_Right As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_InsideHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_InsideVertical As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_Inside As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_OuterThin As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetBorder_OuterThick As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancelBorder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem57 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMerge As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnMerge As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLock As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnLock As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem63 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearFormat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem67 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeleteByRow As System.Windows.Forms.MenuItem
    Friend WithEvents mnyDeleteByCol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem70 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetRows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetCols As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents AxGrid1 As AxFlexCell.AxGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemo2))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuExportHTML = New System.Windows.Forms.MenuItem
        Me.mnuExportToExcel = New System.Windows.Forms.MenuItem
        Me.mnuExportToXML = New System.Windows.Forms.MenuItem
        Me.mnuLoadFromXML = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuPageSetup = New System.Windows.Forms.MenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuOpenSample1 = New System.Windows.Forms.MenuItem
        Me.mnuOpenSample2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.mnuOperate = New System.Windows.Forms.MenuItem
        Me.mnuSetTextColor = New System.Windows.Forms.MenuItem
        Me.mnuSetBkColor = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_LeftTop = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_LeftCenter = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_LeftBottom = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_CenterTop = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_CenterCenter = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_CenterBottom = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_RightTop = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_RightCenter = New System.Windows.Forms.MenuItem
        Me.mnuSetAlignment_RightBottom = New System.Windows.Forms.MenuItem
        Me.mnuSetFont = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_Arial = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_Courier = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_CourierNew = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_Tahoma = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_TimesNewRoman = New System.Windows.Forms.MenuItem
        Me.mnuSetFontName_Verdana = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_8 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_9 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_10 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_12 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_14 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_16 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_18 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_24 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontSize_36 = New System.Windows.Forms.MenuItem
        Me.mnuSetFontBold = New System.Windows.Forms.MenuItem
        Me.mnuSetFontItalic = New System.Windows.Forms.MenuItem
        Me.mnuSetFontUnderline = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.mnuSetWrapText = New System.Windows.Forms.MenuItem
        Me.mnuCancelWrapText = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_Top = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_Bottom = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_Left = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_Right = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_InsideHorizontal = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_InsideVertical = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_Inside = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_OuterThin = New System.Windows.Forms.MenuItem
        Me.mnuSetBorder_OuterThick = New System.Windows.Forms.MenuItem
        Me.mnuCancelBorder = New System.Windows.Forms.MenuItem
        Me.MenuItem57 = New System.Windows.Forms.MenuItem
        Me.mnuMerge = New System.Windows.Forms.MenuItem
        Me.mnuUnMerge = New System.Windows.Forms.MenuItem
        Me.MenuItem60 = New System.Windows.Forms.MenuItem
        Me.mnuLock = New System.Windows.Forms.MenuItem
        Me.mnuUnLock = New System.Windows.Forms.MenuItem
        Me.MenuItem63 = New System.Windows.Forms.MenuItem
        Me.mnuClearAll = New System.Windows.Forms.MenuItem
        Me.mnuClearFormat = New System.Windows.Forms.MenuItem
        Me.mnuClearText = New System.Windows.Forms.MenuItem
        Me.MenuItem67 = New System.Windows.Forms.MenuItem
        Me.mnuDeleteByRow = New System.Windows.Forms.MenuItem
        Me.mnyDeleteByCol = New System.Windows.Forms.MenuItem
        Me.MenuItem70 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSetRows = New System.Windows.Forms.MenuItem
        Me.mnuSetCols = New System.Windows.Forms.MenuItem
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.AxGrid1 = New AxFlexCell.AxGrid
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuOperate})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.MenuItem10, Me.mnuExportHTML, Me.mnuExportToExcel, Me.mnuExportToXML, Me.mnuLoadFromXML, Me.MenuItem12, Me.mnuPageSetup, Me.mnuPrintPreview, Me.mnuPrint, Me.MenuItem16, Me.mnuOpenSample1, Me.mnuOpenSample2, Me.MenuItem4, Me.mnuQuit})
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNew.Text = "New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "Open"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 2
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "Save"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'mnuExportHTML
        '
        Me.mnuExportHTML.Index = 4
        Me.mnuExportHTML.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuExportHTML.Text = "Export To HTML"
        '
        'mnuExportToExcel
        '
        Me.mnuExportToExcel.Index = 5
        Me.mnuExportToExcel.Text = "Export To Excel"
        '
        'mnuExportToXML
        '
        Me.mnuExportToXML.Index = 6
        Me.mnuExportToXML.Text = "Export To XML"
        '
        'mnuLoadFromXML
        '
        Me.mnuLoadFromXML.Index = 7
        Me.mnuLoadFromXML.Text = "Load From XML"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 8
        Me.MenuItem12.Text = "-"
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Index = 9
        Me.mnuPageSetup.Text = "Page Setup..."
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Index = 10
        Me.mnuPrintPreview.Text = "Print Pre&view..."
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 11
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 12
        Me.MenuItem16.Text = "-"
        '
        'mnuOpenSample1
        '
        Me.mnuOpenSample1.Index = 13
        Me.mnuOpenSample1.Text = "Sample.cel"
        '
        'mnuOpenSample2
        '
        Me.mnuOpenSample2.Index = 14
        Me.mnuOpenSample2.Text = "Sample.xml"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 15
        Me.MenuItem4.Text = "-"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 16
        Me.mnuQuit.Text = "E&xit"
        '
        'mnuOperate
        '
        Me.mnuOperate.Index = 1
        Me.mnuOperate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetTextColor, Me.mnuSetBkColor, Me.mnuSetAlignment, Me.mnuSetFont, Me.MenuItem42, Me.mnuSetWrapText, Me.mnuCancelWrapText, Me.MenuItem45, Me.mnuSetBorder, Me.mnuCancelBorder, Me.MenuItem57, Me.mnuMerge, Me.mnuUnMerge, Me.MenuItem60, Me.mnuLock, Me.mnuUnLock, Me.MenuItem63, Me.mnuClearAll, Me.mnuClearFormat, Me.mnuClearText, Me.MenuItem67, Me.mnuDeleteByRow, Me.mnyDeleteByCol, Me.MenuItem70, Me.MenuItem2, Me.MenuItem3, Me.MenuItem1, Me.mnuSetRows, Me.mnuSetCols})
        Me.mnuOperate.Text = "&Edit"
        '
        'mnuSetTextColor
        '
        Me.mnuSetTextColor.Index = 0
        Me.mnuSetTextColor.Text = "Set Text Color"
        '
        'mnuSetBkColor
        '
        Me.mnuSetBkColor.Index = 1
        Me.mnuSetBkColor.Text = "Set Background Color"
        '
        'mnuSetAlignment
        '
        Me.mnuSetAlignment.Index = 2
        Me.mnuSetAlignment.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetAlignment_LeftTop, Me.mnuSetAlignment_LeftCenter, Me.mnuSetAlignment_LeftBottom, Me.mnuSetAlignment_CenterTop, Me.mnuSetAlignment_CenterCenter, Me.mnuSetAlignment_CenterBottom, Me.mnuSetAlignment_RightTop, Me.mnuSetAlignment_RightCenter, Me.mnuSetAlignment_RightBottom})
        Me.mnuSetAlignment.Text = "Set Alignment"
        '
        'mnuSetAlignment_LeftTop
        '
        Me.mnuSetAlignment_LeftTop.Index = 0
        Me.mnuSetAlignment_LeftTop.Text = "LeftTop"
        '
        'mnuSetAlignment_LeftCenter
        '
        Me.mnuSetAlignment_LeftCenter.Index = 1
        Me.mnuSetAlignment_LeftCenter.Text = "LeftCenter"
        '
        'mnuSetAlignment_LeftBottom
        '
        Me.mnuSetAlignment_LeftBottom.Index = 2
        Me.mnuSetAlignment_LeftBottom.Text = "LeftBottom"
        '
        'mnuSetAlignment_CenterTop
        '
        Me.mnuSetAlignment_CenterTop.Index = 3
        Me.mnuSetAlignment_CenterTop.Text = "CenterTop"
        '
        'mnuSetAlignment_CenterCenter
        '
        Me.mnuSetAlignment_CenterCenter.Index = 4
        Me.mnuSetAlignment_CenterCenter.Text = "CenterCenter"
        '
        'mnuSetAlignment_CenterBottom
        '
        Me.mnuSetAlignment_CenterBottom.Index = 5
        Me.mnuSetAlignment_CenterBottom.Text = "CenterBottom"
        '
        'mnuSetAlignment_RightTop
        '
        Me.mnuSetAlignment_RightTop.Index = 6
        Me.mnuSetAlignment_RightTop.Text = "RightTop"
        '
        'mnuSetAlignment_RightCenter
        '
        Me.mnuSetAlignment_RightCenter.Index = 7
        Me.mnuSetAlignment_RightCenter.Text = "RightCenter"
        '
        'mnuSetAlignment_RightBottom
        '
        Me.mnuSetAlignment_RightBottom.Index = 8
        Me.mnuSetAlignment_RightBottom.Text = "RightBottom"
        '
        'mnuSetFont
        '
        Me.mnuSetFont.Index = 3
        Me.mnuSetFont.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetFontName, Me.mnuSetFontSize, Me.mnuSetFontBold, Me.mnuSetFontItalic, Me.mnuSetFontUnderline})
        Me.mnuSetFont.Text = "Set Font"
        '
        'mnuSetFontName
        '
        Me.mnuSetFontName.Index = 0
        Me.mnuSetFontName.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetFontName_Arial, Me.mnuSetFontName_Courier, Me.mnuSetFontName_CourierNew, Me.mnuSetFontName_Tahoma, Me.mnuSetFontName_TimesNewRoman, Me.mnuSetFontName_Verdana})
        Me.mnuSetFontName.Text = "Name"
        '
        'mnuSetFontName_Arial
        '
        Me.mnuSetFontName_Arial.Index = 0
        Me.mnuSetFontName_Arial.Text = "Arial"
        '
        'mnuSetFontName_Courier
        '
        Me.mnuSetFontName_Courier.Index = 1
        Me.mnuSetFontName_Courier.Text = "Courier"
        '
        'mnuSetFontName_CourierNew
        '
        Me.mnuSetFontName_CourierNew.Index = 2
        Me.mnuSetFontName_CourierNew.Text = "Courier New"
        '
        'mnuSetFontName_Tahoma
        '
        Me.mnuSetFontName_Tahoma.Index = 3
        Me.mnuSetFontName_Tahoma.Text = "Tahoma"
        '
        'mnuSetFontName_TimesNewRoman
        '
        Me.mnuSetFontName_TimesNewRoman.Index = 4
        Me.mnuSetFontName_TimesNewRoman.Text = "Times New Roman"
        '
        'mnuSetFontName_Verdana
        '
        Me.mnuSetFontName_Verdana.Index = 5
        Me.mnuSetFontName_Verdana.Text = "Verdana"
        '
        'mnuSetFontSize
        '
        Me.mnuSetFontSize.Index = 1
        Me.mnuSetFontSize.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetFontSize_8, Me.mnuSetFontSize_9, Me.mnuSetFontSize_10, Me.mnuSetFontSize_12, Me.mnuSetFontSize_14, Me.mnuSetFontSize_16, Me.mnuSetFontSize_18, Me.mnuSetFontSize_24, Me.mnuSetFontSize_36})
        Me.mnuSetFontSize.Text = "Size"
        '
        'mnuSetFontSize_8
        '
        Me.mnuSetFontSize_8.Index = 0
        Me.mnuSetFontSize_8.Text = "8"
        '
        'mnuSetFontSize_9
        '
        Me.mnuSetFontSize_9.Index = 1
        Me.mnuSetFontSize_9.Text = "9"
        '
        'mnuSetFontSize_10
        '
        Me.mnuSetFontSize_10.Index = 2
        Me.mnuSetFontSize_10.Text = "10"
        '
        'mnuSetFontSize_12
        '
        Me.mnuSetFontSize_12.Index = 3
        Me.mnuSetFontSize_12.Text = "12"
        '
        'mnuSetFontSize_14
        '
        Me.mnuSetFontSize_14.Index = 4
        Me.mnuSetFontSize_14.Text = "14"
        '
        'mnuSetFontSize_16
        '
        Me.mnuSetFontSize_16.Index = 5
        Me.mnuSetFontSize_16.Text = "16"
        '
        'mnuSetFontSize_18
        '
        Me.mnuSetFontSize_18.Index = 6
        Me.mnuSetFontSize_18.Text = "18"
        '
        'mnuSetFontSize_24
        '
        Me.mnuSetFontSize_24.Index = 7
        Me.mnuSetFontSize_24.Text = "24"
        '
        'mnuSetFontSize_36
        '
        Me.mnuSetFontSize_36.Index = 8
        Me.mnuSetFontSize_36.Text = "36"
        '
        'mnuSetFontBold
        '
        Me.mnuSetFontBold.Index = 2
        Me.mnuSetFontBold.Text = "Bold"
        '
        'mnuSetFontItalic
        '
        Me.mnuSetFontItalic.Index = 3
        Me.mnuSetFontItalic.Text = "Italic"
        '
        'mnuSetFontUnderline
        '
        Me.mnuSetFontUnderline.Index = 4
        Me.mnuSetFontUnderline.Text = "Underline"
        '
        'MenuItem42
        '
        Me.MenuItem42.Index = 4
        Me.MenuItem42.Text = "-"
        '
        'mnuSetWrapText
        '
        Me.mnuSetWrapText.Index = 5
        Me.mnuSetWrapText.Text = "Set Word Wrap"
        '
        'mnuCancelWrapText
        '
        Me.mnuCancelWrapText.Index = 6
        Me.mnuCancelWrapText.Text = "Cancel Word Wrap"
        '
        'MenuItem45
        '
        Me.MenuItem45.Index = 7
        Me.MenuItem45.Text = "-"
        '
        'mnuSetBorder
        '
        Me.mnuSetBorder.Index = 8
        Me.mnuSetBorder.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetBorder_Top, Me.mnuSetBorder_Bottom, Me.mnuSetBorder_Left, Me.mnuSetBorder_Right, Me.mnuSetBorder_InsideHorizontal, Me.mnuSetBorder_InsideVertical, Me.mnuSetBorder_Inside, Me.mnuSetBorder_OuterThin, Me.mnuSetBorder_OuterThick})
        Me.mnuSetBorder.Text = "Set Cell Borders"
        '
        'mnuSetBorder_Top
        '
        Me.mnuSetBorder_Top.Index = 0
        Me.mnuSetBorder_Top.Text = "Top"
        '
        'mnuSetBorder_Bottom
        '
        Me.mnuSetBorder_Bottom.Index = 1
        Me.mnuSetBorder_Bottom.Text = "Bottom"
        '
        'mnuSetBorder_Left
        '
        Me.mnuSetBorder_Left.Index = 2
        Me.mnuSetBorder_Left.Text = "Left"
        '
        'mnuSetBorder_Right
        '
        Me.mnuSetBorder_Right.Index = 3
        Me.mnuSetBorder_Right.Text = "Right"
        '
        'mnuSetBorder_InsideHorizontal
        '
        Me.mnuSetBorder_InsideHorizontal.Index = 4
        Me.mnuSetBorder_InsideHorizontal.Text = "InsideHorizontal"
        '
        'mnuSetBorder_InsideVertical
        '
        Me.mnuSetBorder_InsideVertical.Index = 5
        Me.mnuSetBorder_InsideVertical.Text = "InsideVertical"
        '
        'mnuSetBorder_Inside
        '
        Me.mnuSetBorder_Inside.Index = 6
        Me.mnuSetBorder_Inside.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.mnuSetBorder_Inside.Text = "InsideHorizontal && InsideVertical"
        '
        'mnuSetBorder_OuterThin
        '
        Me.mnuSetBorder_OuterThin.Index = 7
        Me.mnuSetBorder_OuterThin.Text = "Outside (thin)"
        '
        'mnuSetBorder_OuterThick
        '
        Me.mnuSetBorder_OuterThick.Index = 8
        Me.mnuSetBorder_OuterThick.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuSetBorder_OuterThick.Text = "Outside (thick)"
        '
        'mnuCancelBorder
        '
        Me.mnuCancelBorder.Index = 9
        Me.mnuCancelBorder.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftB
        Me.mnuCancelBorder.Text = "Remove Cell Borders"
        '
        'MenuItem57
        '
        Me.MenuItem57.Index = 10
        Me.MenuItem57.Text = "-"
        '
        'mnuMerge
        '
        Me.mnuMerge.Index = 11
        Me.mnuMerge.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.mnuMerge.Text = "Merge Cell"
        '
        'mnuUnMerge
        '
        Me.mnuUnMerge.Index = 12
        Me.mnuUnMerge.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftM
        Me.mnuUnMerge.Text = "Unmerge Cell"
        '
        'MenuItem60
        '
        Me.MenuItem60.Index = 13
        Me.MenuItem60.Text = "-"
        '
        'mnuLock
        '
        Me.mnuLock.Index = 14
        Me.mnuLock.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.mnuLock.Text = "Lock Cell"
        '
        'mnuUnLock
        '
        Me.mnuUnLock.Index = 15
        Me.mnuUnLock.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftL
        Me.mnuUnLock.Text = "Unlock Cell"
        '
        'MenuItem63
        '
        Me.MenuItem63.Index = 16
        Me.MenuItem63.Text = "-"
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Index = 17
        Me.mnuClearAll.Text = "Clear All"
        '
        'mnuClearFormat
        '
        Me.mnuClearFormat.Index = 18
        Me.mnuClearFormat.Text = "Clear Format"
        '
        'mnuClearText
        '
        Me.mnuClearText.Index = 19
        Me.mnuClearText.Text = "Clear Text"
        '
        'MenuItem67
        '
        Me.MenuItem67.Index = 20
        Me.MenuItem67.Text = "-"
        '
        'mnuDeleteByRow
        '
        Me.mnuDeleteByRow.Index = 21
        Me.mnuDeleteByRow.Text = "Delete Row"
        '
        'mnyDeleteByCol
        '
        Me.mnyDeleteByCol.Index = 22
        Me.mnyDeleteByCol.Text = "Delete Column"
        '
        'MenuItem70
        '
        Me.MenuItem70.Index = 23
        Me.MenuItem70.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 24
        Me.MenuItem2.Text = "Insert Row"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 25
        Me.MenuItem3.Text = "Insert Column"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 26
        Me.MenuItem1.Text = "-"
        '
        'mnuSetRows
        '
        Me.mnuSetRows.Index = 27
        Me.mnuSetRows.Text = "Set Number of Rows"
        '
        'mnuSetCols
        '
        Me.mnuSetCols.Index = 28
        Me.mnuSetCols.Text = "Set Number of Columns"
        '
        'AxGrid1
        '
        Me.AxGrid1.Enabled = True
        Me.AxGrid1.Name = "AxGrid1"
        Me.AxGrid1.OcxState = CType(resources.GetObject("AxGrid1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxGrid1.Size = New System.Drawing.Size(200, 136)
        Me.AxGrid1.TabIndex = 0
        '
        'frmDemo2
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxGrid1})
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(640, 480)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmDemo2"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Demo2"
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
