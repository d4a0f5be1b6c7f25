/*
 * Declares the main dual COM interface of the grid control, through which managed code reaches
 * everything else. Factory-style methods return Cell, Chart, Column, ComboBox and Range objects
 * for given coordinates, while ActiveCell, Selection, Images, PageSetup and DefaultFont are
 * properties. File, export and print methods return a bool, and row and column insertion also goes
 * through here. Every member forwards to the COM object, so all grid state lives in the control.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), ComImport, Guid("BCAD4B9A-4183-434C-9F85-62A2332FAE0E")]
    public interface _Grid
    {
        /// <summary>
        /// Reserves vtable slots ahead of Cell, so each member declared after it sits in the slot
        /// the COM object expects; calls through this interface bind by slot position, so removing
        /// it, or adding members above Cell, would invoke the wrong entries.
        /// </summary>
        [SpecialName]
        void _VtblGap7_482();

        /// <summary>
        /// Each of these factories returns a COM interface pointer wrapped for managed use. Range
        /// takes the first and last row and column, so 2, 1, 4, 3 covers rows 2 to 4 in columns 1
        /// to 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003009a)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Cell Cell([In] int Row, [In] int Col);
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x6003009b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Chart Chart([In] int Row, [In] int Col);
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x6003009c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Column Column([In] int Col);
        [DispId(0x6003009d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ComboBox ComboBox([In] int Col);
        [DispId(0x6003009e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Range Range([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003009f)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a0)]
        void AddChart([In] int Row, [In] int Col);
        /// <summary>
        /// DrawCell carries DefaultParameterValue(true), so a C# caller that leaves it out passes
        /// true.
        /// </summary>
        [DispId(0x600300a1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Text, [In, Optional, DefaultParameterValue(true)] bool DrawCell);
        /// <summary>
        /// PageNo is an optional VARIANT with no default, so a C# caller that omits it passes
        /// Type.Missing, which interop sends as a missing argument; Zoom on PrintPreview works the
        /// same way.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a2)]
        void DirectPrint([In, Optional, MarshalAs(UnmanagedType.Struct)] object PageNo);
        /// <summary>
        /// These file methods return the control's bool result, which is separate from a failing
        /// HRESULT; interop still raises a failing HRESULT as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a3)]
        bool ExportToHTML([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a4)]
        bool ExportToXML([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// ExportFixedRow and ExportFixedCol are optional bools with no declared default, so a C#
        /// caller that omits them passes false.
        /// </summary>
        [DispId(0x600300a5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool ExportToExcel([In, MarshalAs(UnmanagedType.BStr)] string Filename, [In, Optional] bool ExportFixedRow, [In, Optional] bool ExportFixedCol);
        [DispId(0x600300a6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool LoadFromXML([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a7)]
        bool NewFile();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300a8)]
        bool OpenFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// StartCol gives the position and Count how many, so InsertCol(3, 2) asks for two columns
        /// starting at column 3; InsertRow takes the same pair for rows.
        /// </summary>
        [DispId(0x600300a9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InsertCol([In] int StartCol, [In] int Count);
        [DispId(0x600300aa), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InsertRow([In] int StartRow, [In] int Count);
        [DispId(0x600300ab), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool PrintDialog();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300ac)]
        void PrintPreview([In, Optional, MarshalAs(UnmanagedType.Struct)] object Zoom);
        [DispId(0x600300ad), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Refresh();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300ae)]
        void RemoveChart([In] int Row, [In] int Col);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300af)]
        void RemoveItem([In] int Index);
        [DispId(0x600300b0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SaveChartAsBitmap([In] int Row, [In] int Col, [In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x600300b1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SaveFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600300b2)]
        bool SetRegisterInformation([In, MarshalAs(UnmanagedType.BStr)] string RegisteredOwner, [In, MarshalAs(UnmanagedType.BStr)] string SerialNumber);
        [DispId(0x600300c7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RefreshCell([In] int Row, [In] int Col);
        int Rows { get; set; }
        int Cols { get; set; }
        bool AutoRedraw { get; set; }
        bool AllowUserResizing { get; set; }
        bool AllowUserSort { get; set; }
        AppearanceConstants Appearance { get; set; }
        AppearanceConstants ScrollBarStyle { get; set; }
        AppearanceConstants FixedRowColStyle { get; set; }
        /// <summary>
        /// The colour properties are uint, the same type as the OLE_COLOR parameter of
        /// _Chart.SetSeriesColor.
        /// </summary>
        uint BackColor1 { get; set; }
        uint BackColor2 { get; set; }
        uint BackColorBkg { get; set; }
        uint BackColorFixed { get; set; }
        uint BackColorFixedSel { get; set; }
        uint BackColorScrollBar { get; set; }
        uint CellBorderColor { get; set; }
        uint GridColor { get; set; }
        bool DisplayFocusRect { get; set; }
        bool DisplayRowIndex { get; set; }
        bool ReadOnly { get; set; }
        FocusrectConstants ReadOnlyFocusRect { get; set; }
        ScrollBarsConstants ScrollBars { get; set; }
        /// <summary>
        /// SelectionModeContrants declares only the values 0 to 3.
        /// </summary>
        SelectionModeContrants SelectionMode { get; set; }
        /// <summary>
        /// These properties are get-only, so callers change them through the returned objects' own
        /// members, not by assigning a new object.
        /// </summary>
        Cell ActiveCell { get; }
        Selection Selection { get; }
        Images Images { get; }
        PageSetup PageSetup { get; }
        stdole.StdFont DefaultFont { get; }
        /// <summary>
        /// RowHeight is indexed by row, so C# sees it as a get_/set_ pair; the height is a 16-bit
        /// short, so no value above 32767 can be passed.
        /// </summary>
        short get_RowHeight([In] int Row);
        void set_RowHeight([In] int Row, [In] short pVal);
    }
}
