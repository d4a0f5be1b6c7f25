/*
 * Declares managed views of the FlexCell grid control's COM types so .NET code can call the
 * control through interop. GridClass is the entry point. Its Cell, Chart, Column, ComboBox and
 * Range methods and its ActiveCell, Images and PageSetup properties return interfaces that the
 * other classes here implement. Every class is ComImport and declares only extern members, so each
 * call is forwarded to the COM object and none has a managed body. The enums carry the integer
 * codes that the control's properties and methods take or return.
 */
namespace FlexCell
{
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// The values ChartClass.PlotBy accepts. The Guid gives the enum its identity in the type
    /// library.
    /// </summary>
    [GuidAttribute("0D2ACA5B-C94A-4ED6-9E08-D4062FE579C7")]
    public enum PlotTypeConstants
    {
        cellColumns = 0,
        cellRows = 1,
    }

    /// <summary>
    /// Returned as the Chart interface by GridClass.Chart(Row, Col). ClassInterfaceType.None means
    /// no class interface is generated, so callers work through _Chart and Chart, which this class
    /// implements.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    [GuidAttribute("5051682D-4C9C-4FD8-8B3B-2386875B5C7C")]
    public class ChartClass : _Chart, Chart
    {
        
        /// <summary>
        /// The four bounds name a block from FirstRow, FirstCol to LastRow, LastCol. The DispId is
        /// the dispatch number used when the call goes through IDispatch.
        /// </summary>
        [DispId(1610809370)]
        public virtual extern void SetDataSource(int FirstRow, int FirstCol, int LastRow, int LastCol);
        
        /// <summary>
        /// Color is an OLE_COLOR. For plain RGB it is packed as 0x00BBGGRR, so pure red is
        /// 0x000000FF and pure blue 0x00FF0000. A high byte of 0x80 instead selects a system color
        /// by index.
        /// </summary>
        [DispId(1610809371)]
        public virtual extern void SetSeriesColor(int Series, [In()][ComAliasName("stdole.OLE_COLOR")] uint Color);

        public virtual extern ChartTypeConstants ChartType { get; set; }
        public virtual extern PlotTypeConstants PlotBy { get; set; }
        public virtual extern bool DisplayDataLabels { get; set; }
        public virtual extern bool ScaleFont { get; set; }
    }

    /// <summary>
    /// Returned as the Cell interface by GridClass.Cell(Row, Col) and by GridClass.ActiveCell.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    [GuidAttribute("FB7FE6B8-3D19-41F7-9843-4CE61C0E01C7")]
    public class CellClass : _Cell, Cell
    {
        
        [DispId(1610809365)]
        public virtual extern void SetFocus();

        [DispId(1610809366)]
        public virtual extern void EnsureVisible();

        /// <summary>
        /// ImageKey is marshaled as a BSTR. ImagesClass.Add also takes its Key as a string, while
        /// ImagesClass.Item and Remove take a VARIANT.
        /// </summary>
        [DispId(1610809368)]
        public virtual extern void SetImage([In()][MarshalAs(UnmanagedType.BStr)] string ImageKey);

        [DispId(1610809369)]
        public virtual extern void Refresh();

        public virtual extern string Text { get; set; }
        public virtual extern TypeConstants CellType { get; set; }
        public virtual extern stdole.StdFont Font { get; }
        public virtual extern uint ForeColor { get; set; }
        public virtual extern AlignmentConstants Alignment { get; set; }
        public virtual extern bool WrapText { get; set; }
        /// <summary>
        /// These are read-only numeric views of the cell. LongValue is a 32-bit int because the COM
        /// Long type is 32 bits wide.
        /// </summary>
        public virtual extern double DoubleValue { get; }
        public virtual extern int LongValue { get; }
        public virtual extern float SingleValue { get; }
        public virtual extern string ImageKey { get; }
        public virtual extern int Row { get; }
    }

    /// <summary>
    /// Returned as the ComboBox interface by GridClass.ComboBox(Col), which takes only a column, so
    /// there is one per column rather than one per cell.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    [GuidAttribute("599CB0E4-D94E-4BA4-97ED-43472BC11DC5")]
    public class ComboBoxClass : _ComboBox, ComboBox
    {
        
        [DispId(1610809354)]
        public virtual extern void AddItem([In()][MarshalAs(UnmanagedType.BStr)] string Item);

        /// <summary>
        /// RemoveItem and get_ListItem take a short index, while FindItem returns an int. A found
        /// index therefore has to be narrowed before it is passed back, and it fits only up to
        /// 32767.
        /// </summary>
        [DispId(1610809355)]
        public virtual extern void RemoveItem([In()] short ListIndex);

        [DispId(1610809356)]
        public virtual extern void Clear();

        /// <summary>
        /// When Length and MatchCase are omitted, C# passes the defaults declared here, 0 and
        /// false.
        /// </summary>
        [DispId(1610809357)]
        public virtual extern int FindItem([In()][MarshalAs(UnmanagedType.BStr)] string Item, [In()] int Length = 0, [In()] bool MatchCase = false);

        /// <summary>
        /// ListItem is an indexed COM property. C# has no named indexed properties, so it is
        /// reached through this accessor method, and its result comes back as a BSTR.
        /// </summary>
        [DispId(1745027076)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ListItem([In()] short ListIndex);

        [DispId(1610809358)]
        public virtual extern void DropDown();

        public virtual extern stdole.StdFont Font { get; }
        public virtual extern bool Locked { get; set; }
    }

    /// <summary>
    /// The values ChartClass.ChartType accepts. Each 3D member equals its flat counterpart plus 3,
    /// for example cellPie 2 and cell3DPie 5.
    /// </summary>
    [GuidAttribute("433DD1E9-0C2B-4DB3-91D4-D1101A5B20B8")]
    public enum ChartTypeConstants
    {
        cellColumnClustered = 0,
        cellLine = 1,
        cellPie = 2,
        cell3DColumnClustered = 3,
        cell3DLine = 4,
        cell3DPie = 5,
    }

    [GuidAttribute("367E6447-25DF-4D62-B4F7-779F3A00B146")]
    public enum FocusrectConstants
    {
        Solid = 0,
        Dot = 1,
    }

    /// <summary>
    /// The values ColumnClass.Mask accepts. cellNoMask is 0, so an unset or default value means no
    /// mask.
    /// </summary>
    [GuidAttribute("F66C021D-F22C-452E-A496-FBE3A81D406B")]
    public enum MaskConstants
    {
        cellNoMask = 0,
        cellNumeric = 1,
        cellLetter = 2,
        cellUpper = 3,
        cellLower = 4,
        cellValue = 5,
    }

    [GuidAttribute("6E4E4E11-06DA-4133-83EB-A8364F4E2960")]
    public enum MoveToConstants
    {
        cellNextCol = 0,
        cellNextRow = 1,
    }

    /// <summary>
    /// Paper codes start at 1 and have no zero member, so default(PaperSizeConstants) is not a
    /// named size. The last member jumps to 256.
    /// </summary>
    [GuidAttribute("97F1B5E9-2FA9-4350-A4E7-C24545A58F63")]
    public enum PaperSizeConstants
    {
        cellPaperLetter = 1,
        cellPaperLetterSmall = 2,
        cellPaperTabloid = 3,
        cellPaperLedger = 4,
        cellPaperLegal = 5,
        cellPaperStatement = 6,
        cellPaperExecutive = 7,
        cellPaperA3 = 8,
        cellPaperA4 = 9,
        cellPaperA4Small = 10,
        cellPaperA5 = 11,
        cellPaperB4 = 12,
        cellPaperB5 = 13,
        cellPaperFolio = 14,
        cellPaperQuarto = 15,
        cellPaper10x14 = 16,
        cellPaper11x17 = 17,
        cellPaperNote = 18,
        cellPaperEnv9 = 19,
        cellPaperEnv10 = 20,
        cellPaperEnv11 = 21,
        cellPaperEnv12 = 22,
        cellPaperEnv14 = 23,
        cellPaperCSheet = 24,
        cellPaperDSheet = 25,
        cellPaperESheet = 26,
        cellPaperEnvDL = 27,
        cellPaperEnvC3 = 29,
        cellPaperEnvC4 = 30,
        /// <summary>
        /// cellPaperEnvC5 is 28 even though it is declared after C3 (29) and C4 (30). Declaration
        /// order is therefore not numeric order, so compare these members by value.
        /// </summary>
        cellPaperEnvC5 = 28,
        cellPaperEnvC6 = 31,
        cellPaperEnvC65 = 32,
        cellPaperEnvB4 = 33,
        cellPaperEnvB5 = 34,
        cellPaperEnvB6 = 35,
        cellPaperEnvItaly = 36,
        cellPaperEnvMonarch = 37,
        cellPaperEnvPersonal = 38,
        cellPaperFanfoldUS = 39,
        cellPaperFanfoldStdGerman = 40,
        cellPaperFanfoldLglGerman = 41,
        cellPaperUser = 256,
    }
    
    /// <summary>
    /// FControl marks this class as a control in the type library. ComSourceInterfaces names __Grid
    /// as the event source, written as a null-separated list that ends in two null characters.
    /// Implementing __Grid_Event is what lets managed code attach handlers to the events declared
    /// below with +=.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FControl)]
    [GuidAttribute("01B0D4D5-0F29-400E-AE0B-F209C018C1F0")]
    [ComSourceInterfacesAttribute("FlexCell.__Grid\0\0")]
    public class GridClass : _Grid, Grid, __Grid_Event
    {
        
        /// <summary>
        /// Cell, Chart, Column, ComboBox and Range each make a COM call and return an interface
        /// pointer for part of the grid. Keeping the result in a local avoids repeating that call.
        /// </summary>
        [DispId(1610809498)]
        public virtual extern Cell Cell(int Row, int Col);

        [DispId(1610809499)]
        public virtual extern Chart Chart(int Row, int Col);

        [DispId(1610809500)]
        public virtual extern Column Column(int Col);

        [DispId(1610809501)]
        public virtual extern ComboBox ComboBox(int Col);

        [DispId(1610809502)]
        public virtual extern Range Range(int FirstRow, int FirstCol, int LastRow, int LastCol);

        [DispId(1610809503)]
        public virtual extern void AboutBox();

        [DispId(1610809504)]
        public virtual extern void AddChart(int Row, int Col);

        /// <summary>
        /// Text is passed as a BSTR. Callers that leave out DrawCell pass true.
        /// </summary>
        [DispId(1610809505)]
        public virtual extern void AddItem([In()][MarshalAs(UnmanagedType.BStr)] string Text, [In()] bool DrawCell = true);

        /// <summary>
        /// PageNo is an optional VARIANT. When it is omitted, C# passes Type.Missing, which reaches
        /// the control as a missing argument rather than as a number.
        /// </summary>
        [DispId(1610809506)]
        public virtual extern void DirectPrint([Optional()][In()][MarshalAs(UnmanagedType.Struct)] object PageNo);

        /// <summary>
        /// The export, load, open, save and print-dialog methods here report their outcome through
        /// a bool return value.
        /// </summary>
        [DispId(1610809507)]
        public virtual extern bool ExportToHTML([In()][MarshalAs(UnmanagedType.BStr)] string Filename);

        [DispId(1610809508)]
        public virtual extern bool ExportToXML([In()][MarshalAs(UnmanagedType.BStr)] string Filename);

        /// <summary>
        /// The two [Optional] bools have no declared default, so omitting them passes false for
        /// each.
        /// </summary>
        [DispId(1610809509)]
        public virtual extern bool ExportToExcel([In()][MarshalAs(UnmanagedType.BStr)] string Filename, [Optional()][In()] bool ExportFixedRow, [Optional()][In()] bool ExportFixedCol);

        [DispId(1610809510)]
        public virtual extern bool LoadFromXML([In()][MarshalAs(UnmanagedType.BStr)] string strFileName);

        [DispId(1610809511)]
        public virtual extern bool NewFile();

        [DispId(1610809512)]
        public virtual extern bool OpenFile([In()][MarshalAs(UnmanagedType.BStr)] string strFileName);

        [DispId(1610809513)]
        public virtual extern void InsertCol(int StartCol, int Count);

        [DispId(1610809514)]
        public virtual extern void InsertRow(int StartRow, int Count);

        [DispId(1610809515)]
        public virtual extern bool PrintDialog();

        /// <summary>
        /// Zoom behaves like PageNo in DirectPrint: it is an optional VARIANT that arrives as a
        /// missing argument when left out.
        /// </summary>
        [DispId(1610809516)]
        public virtual extern void PrintPreview([Optional()][In()][MarshalAs(UnmanagedType.Struct)] object Zoom);

        [DispId(1610809517)]
        public virtual extern void Refresh();

        [DispId(1610809518)]
        public virtual extern void RemoveChart(int Row, int Col);

        [DispId(1610809519)]
        public virtual extern void RemoveItem(int Index);

        [DispId(1610809520)]
        public virtual extern bool SaveChartAsBitmap(int Row, int Col, [In()][MarshalAs(UnmanagedType.BStr)] string strFileName);

        [DispId(1610809521)]
        public virtual extern bool SaveFile([In()][MarshalAs(UnmanagedType.BStr)] string strFileName);

        [DispId(1610809522)]
        public virtual extern bool SetRegisterInformation([In()][MarshalAs(UnmanagedType.BStr)] string RegisteredOwner, [In()][MarshalAs(UnmanagedType.BStr)] string SerialNumber);

        [DispId(1610809543)]
        public virtual extern void RefreshCell(int Row, int Col);

        public virtual extern int Rows { get; set; }
        public virtual extern int Cols { get; set; }
        public virtual extern bool AutoRedraw { get; set; }
        public virtual extern bool AllowUserResizing { get; set; }
        public virtual extern bool AllowUserSort { get; set; }
        /// <summary>
        /// Appearance, ScrollBarStyle and FixedRowColStyle all take their values from
        /// AppearanceConstants.
        /// </summary>
        public virtual extern AppearanceConstants Appearance { get; set; }
        public virtual extern AppearanceConstants ScrollBarStyle { get; set; }
        public virtual extern AppearanceConstants FixedRowColStyle { get; set; }
        /// <summary>
        /// These color properties are plain uint with no OLE_COLOR alias, unlike the Color
        /// parameter of ChartClass.SetSeriesColor.
        /// </summary>
        public virtual extern uint BackColor1 { get; set; }
        public virtual extern uint BackColor2 { get; set; }
        public virtual extern uint BackColorBkg { get; set; }
        public virtual extern uint BackColorFixed { get; set; }
        public virtual extern uint BackColorFixedSel { get; set; }
        public virtual extern uint BackColorScrollBar { get; set; }
        public virtual extern uint CellBorderColor { get; set; }
        public virtual extern uint GridColor { get; set; }
        public virtual extern bool DisplayFocusRect { get; set; }
        public virtual extern bool DisplayRowIndex { get; set; }
        public virtual extern bool ReadOnly { get; set; }
        public virtual extern FocusrectConstants ReadOnlyFocusRect { get; set; }
        public virtual extern ScrollBarsConstants ScrollBars { get; set; }
        public virtual extern SelectionModeContrants SelectionMode { get; set; }
        public virtual extern Cell ActiveCell { get; }
        public virtual extern Selection Selection { get; }
        public virtual extern Images Images { get; }
        public virtual extern PageSetup PageSetup { get; }
        public virtual extern stdole.StdFont DefaultFont { get; }
        /// <summary>
        /// RowHeight is indexed by row, so C# reaches it through get_RowHeight and set_RowHeight.
        /// Heights are 16-bit shorts, which caps them at 32767.
        /// </summary>
        public virtual extern short get_RowHeight(int Row);
        public virtual extern void set_RowHeight(int Row, short pVal);

        public virtual extern void _VtblGap7_482();
        /// <summary>
        /// These events are raised through the __Grid source interface. Attaching a handler goes
        /// through __Grid_Event, which connects to the control's connection point.
        /// </summary>
        public virtual extern event __Grid_AfterUserSortEventHandler AfterUserSort;
        public virtual extern event __Grid_BeforeUserSortEventHandler BeforeUserSort;
        public virtual extern event __Grid_ButtonClickEventHandler ButtonClick;
        public virtual extern event __Grid_CellChangeEventHandler CellChange;
        public virtual extern event __Grid_ClickEventHandler Click;
        public virtual extern event __Grid_ColWidthChangeEventHandler ColWidthChange;
        public virtual extern event __Grid_ComboClickEventHandler ComboClick;
        public virtual extern event __Grid_ComboDropDownEventHandler ComboDropDown;
        public virtual extern event __Grid_DblClickEventHandler DblClick;
        public virtual extern event __Grid_EditRowEventHandler EditRow;
        public virtual extern event __Grid_EnterRowEventHandler EnterRow;
        public virtual extern event __Grid_GetCellTextEventHandler GetCellText;
        public virtual extern event __Grid_KeyDownEventHandler KeyDown;
        public virtual extern event __Grid_KeyPressEventHandler KeyPress;
        public virtual extern event __Grid_KeyUpEventHandler KeyUp;
        public virtual extern event __Grid_LeaveCellEventHandler LeaveCell;
        public virtual extern event __Grid_LeaveRowEventHandler LeaveRow;
        public virtual extern event __Grid_MaskErrorEventHandler MaskError;
        public virtual extern event __Grid_MouseDownEventHandler MouseDown;
        public virtual extern event __Grid_MouseMoveEventHandler MouseMove;
        public virtual extern event __Grid_MouseUpEventHandler MouseUp;
        public virtual extern event __Grid_RowColChangeEventHandler RowColChange;
        public virtual extern event __Grid_RowHeightChangeEventHandler RowHeightChange;
        public virtual extern event __Grid_ScrollEventHandler Scroll;
        public virtual extern event __Grid_SetCellTextEventHandler SetCellText;
    }

    /// <summary>
    /// Add takes a row number, while Remove and Item take a position in the collection. The two
    /// numbers therefore need not match for the same break.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    [GuidAttribute("7373D18F-1A45-469C-895E-377D58DFFA62")]
    public class HPageBreaksClass : _HPageBreaks, HPageBreaks
    {
        
        [DispId(1610809346)]
        public virtual extern void Add(int Row);

        [DispId(1610809347)]
        public virtual extern void Remove(int Index);

        [DispId(1610809348)]
        public virtual extern void Clear();

        /// <summary>
        /// Count is declared as a method, not a property, so it is called as Count().
        /// </summary>
        [DispId(1610809349)]
        public virtual extern int Count();

        [DispId(1610809351)]
        public virtual extern PageBreak Item(int Index);
    }

    /// <summary>
    /// Returned as the Images interface by GridClass.Images.
    /// </summary>
    [GuidAttribute("7F075B1A-D911-48CF-8852-10EF82E8CF72")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    public class ImagesClass : _Images, Images
    {
        
        /// <summary>
        /// These DispIds repeat numbers used in HPageBreaksClass. That is allowed because dispatch
        /// ids only have to be unique within one interface.
        /// </summary>
        [DispId(1610809346)]
        public virtual extern void Add([In()][MarshalAs(UnmanagedType.BStr)] string FilePath, [In()][MarshalAs(UnmanagedType.BStr)] string Key);

        /// <summary>
        /// Key is a VARIANT, so Remove and Item accept any object and leave the choice of key type
        /// to the control. Add, by contrast, takes its key as a string.
        /// </summary>
        [DispId(1610809347)]
        public virtual extern void Remove([In()][MarshalAs(UnmanagedType.Struct)] object Key);

        [DispId(1610809348)]
        public virtual extern int Count();

        [DispId(1610809349)]
        public virtual extern Image Item([In()][MarshalAs(UnmanagedType.Struct)] object Key);
    }

    /// <summary>
    /// Implements _Image and Image, which is the type ImagesClass.Item returns. SaveAs is its only
    /// member declared here.
    /// </summary>
    [GuidAttribute("13F872AB-E243-4CDE-AB72-C3EC7771AE71")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    public class ImageClass : _Image, Image
    {
        [DispId(1610809347)]
        public virtual extern void SaveAs([In()][MarshalAs(UnmanagedType.BStr)] string Filename);
    }

    [GuidAttribute("7596F01E-8D95-49DF-B3DE-AE5C06555840")]
    public enum HeaderFooterAlignmentConstants
    {
        
        cellLeft = 0,
        
        cellCenter = 1,
        
        cellRight = 2,
    }
    
    /// <summary>
    /// Each value is horizontal times 4 plus vertical, where General is 0, Left or Top is 1, Center
    /// is 2, and Right or Bottom is 3. For example, cellCenterBottom is 2 × 4 + 3 = 11.
    /// </summary>
    [GuidAttribute("F72B0521-EAE0-498E-AACB-5CC88AD552AD")]
    public enum AlignmentConstants
    {
        cellGeneralGeneral = 0,
        cellGeneralTop = 1,
        cellGeneralCenter = 2,
        cellGeneralBottom = 3,
        cellLeftGeneral = 4,
        cellLeftTop = 5,
        cellLeftCenter = 6,
        cellLeftBottom = 7,
        cellCenterGeneral = 8,
        cellCenterTop = 9,
        cellCenterCenter = 10,
        cellCenterBottom = 11,
        cellRightGeneral = 12,
        cellRightTop = 13,
        cellRightCenter = 14,
        cellRightBottom = 15,
    }
    
    [GuidAttribute("97FD2225-048F-4296-A823-5ABEC56E2342")]
    public enum AppearanceConstants
    {
        Flat = 0,
        a = 1,
    }
    
    /// <summary>
    /// Indexes RangeClass.Borders: four outer edges, two inside directions and two diagonals.
    /// </summary>
    [GuidAttribute("1E06F082-351E-46A1-A7E9-2010A176AF01")]
    public enum EdgeConstants
    {
        cellEdgeLeft = 0,
        cellEdgeRight = 1,
        cellEdgeTop = 2,
        cellEdgeBottom = 3,
        cellInsideVertical = 4,
        cellInsideHorizontal = 5,
        cellDiagonalUp = 6,
        cellDiagonalDown = 7,
    }
    
    /// <summary>
    /// The line styles set_Borders stores for each edge. cellNone is 0.
    /// </summary>
    [GuidAttribute("51F7BA40-B1B3-4C0E-BFBD-404A87367589")]
    public enum LineStyleConstants
    {
        cellNone = 0,
        cellThin = 1,
        cellThick = 2,
        cellDot = 3,
    }
    
    /// <summary>
    /// Returned as the Range interface by GridClass.Range(FirstRow, FirstCol, LastRow, LastCol).
    /// None of its members take a row or column, so the block is fixed when the range is obtained.
    /// </summary>
    [GuidAttribute("386CE106-83D0-45A7-83A6-526E7FFF6D0A")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    public class RangeClass : _Range, Range
    {
        
        [DispId(1610809368)]
        public virtual extern void Selected();

        [DispId(1610809369)]
        public virtual extern void ClearAll();

        [DispId(1610809370)]
        public virtual extern void ClearText();

        [DispId(1610809371)]
        public virtual extern void ClearFormat();

        [DispId(1610809372)]
        public virtual extern void Merge();

        [DispId(1610809373)]
        public virtual extern void DeleteByRow();

        [DispId(1610809374)]
        public virtual extern void DeleteByCol();

        public virtual extern AlignmentConstants Alignment { get; set; }
        public virtual extern uint BackColor { get; set; }
        public virtual extern uint ForeColor { get; set; }
        public virtual extern string FontName { get; set; }
        public virtual extern float FontSize { get; set; }
        /// <summary>
        /// Borders is indexed by edge, so each call reads or writes a single edge. For example,
        /// set_Borders(EdgeConstants.cellEdgeTop, LineStyleConstants.cellThick) sets only the top
        /// edge.
        /// </summary>
        public virtual extern LineStyleConstants get_Borders(EdgeConstants Edge);
        public virtual extern void set_Borders(EdgeConstants Edge, LineStyleConstants pVal);
    }

    [GuidAttribute("BEC3A665-B408-43D3-8FC9-641F6B063772")]
    public enum ScrollBarsConstants
    {
        cellScrollBarNone = 0,
        cellScrollBarHorizontal = 1,
        cellScrollBarVertical = 2,
        cellScrollBarBoth = 3,
    }
    
    [GuidAttribute("7531E3CA-3EE5-4FEC-8B23-C82AA843F27F")]
    public enum SearchConstants
    {
        cellLinearSearch = 0,
        cellBinarySearch = 1,
    }

    /// <summary>
    /// Returned as the Column interface by GridClass.Column(Col). ComConversionLoss marks that some
    /// type information could not be expressed in these managed declarations.
    /// </summary>
    [GuidAttribute("C97D9D3B-8781-4D5A-9D7F-A3FED1646135")]
    [ComConversionLoss]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComImportAttribute()]
    public class ColumnClass : _Column, Column
    {
        /// <summary>
        /// Order is passed by reference in both directions, so the control can write a value back
        /// into the caller's variable after sorting.
        /// </summary>
        [DispId(1610809357)]
        public virtual extern void Sort([In][Out()] ref SortConstants Order);

        public virtual extern TypeConstants CellType { get; set; }
        /// <summary>
        /// Width and DecimalLength are 16-bit shorts, while MaxLength is a 32-bit int.
        /// </summary>
        public virtual extern short Width { get; set; }
        public virtual extern MaskConstants Mask { get; set; }
        public virtual extern short DecimalLength { get; set; }
        public virtual extern int MaxLength { get; set; }
        public virtual extern string FormatString { get; set; }
        public virtual extern AlignmentConstants Alignment { get; set; }
        public virtual extern bool Locked { get; set; }
        public virtual extern SortIndicatorConstants UserSortIndicator { get; set; }
    }
    
    /// <summary>
    /// Like the paper sizes, this enum starts at 1, so 0 is not a named orientation.
    /// </summary>
    [GuidAttribute("E392316C-FF81-4375-8CCB-BF3F30DAD4CB")]
    public enum OrientationConstants
    {
        cellPortrait = 1,
        cellLandscape = 2,
    }
    
    [GuidAttribute("4D4B3A1C-C5E3-4BD9-BF07-7B2116B2F4CD")]
    public enum DateFormatConstants
    {
        cellYMD = 0,
        cellMDY = 1,
        cellDMY = 2,
    }
}
