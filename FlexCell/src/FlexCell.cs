/*
 * Declares the managed view of a COM grid control's event interface and a page-break collection
 * interface, so .NET code can receive the grid's events and call the collection through COM
 * interop. Each delegate has the same parameters as the __Grid method with the matching name, so a
 * handler written against a delegate can be bound to that event. The __Grid methods are invoked
 * late-bound through IDispatch by their DispIds. _VPageBreaks is a dual interface, so calls may go
 * through its vtable, whose slot order follows the declaration order. None of these types has a
 * managed body: the runtime supplies the COM call plumbing.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// ComVisible(false) keeps this delegate, and each delegate below marked the same way, out of
    /// any type library exported from this assembly. The int Col argument is passed by value, so a
    /// handler cannot send a changed value back.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_AfterUserSortEventHandler([InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_BeforeUserSortEventHandler([InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_ButtonClickEventHandler([InAttribute()] int Row, [InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_CellChangeEventHandler([InAttribute()] int Row, [InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_ClickEventHandler();
    
    [ComVisible(false)]
    public delegate void __Grid_ColWidthChangeEventHandler([InAttribute()] int FirstCol, [InAttribute()] int LastCol);
    
    [ComVisible(false)]
    public delegate void __Grid_ComboClickEventHandler([InAttribute()] short Index);
    
    [ComVisible(false)]
    public delegate void __Grid_ComboDropDownEventHandler([InAttribute()] int Row, [InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_DblClickEventHandler();
    
    [ComVisible(false)]
    public delegate void __Grid_EditRowEventHandler([InAttribute()] int Row);
    
    [ComVisible(false)]
    public delegate void __Grid_EnterRowEventHandler([InAttribute()] int Row);
    
    /// <summary>
    /// Text and Changed are in/out by reference, so whatever a handler assigns to them is
    /// marshalled back to the caller when it returns. Text travels as a BSTR, COM's length-prefixed
    /// Unicode string, in both directions.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_GetCellTextEventHandler([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.BStr)] ref string Text, [InAttribute()] [OutAttribute()] ref bool Changed);
    
    /// <summary>
    /// KeyCode is by reference and can be rewritten by the handler, while Shift is passed by value
    /// and any change to it stays local. KeyUp, by contrast, passes both arguments by reference.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_KeyDownEventHandler([InAttribute()] [OutAttribute()] ref short KeyCode, [InAttribute()] short Shift);
    
    [ComVisible(false)]
    public delegate void __Grid_KeyPressEventHandler([InAttribute()] [OutAttribute()] ref short KeyAscii);
    
    [ComVisible(false)]
    public delegate void __Grid_KeyUpEventHandler([InAttribute()] [OutAttribute()] ref short KeyCode, [InAttribute()] [OutAttribute()] ref short Shift);
    
    /// <summary>
    /// Row and Col are input only; NewRow, NewCol and Cancel are by reference, so a handler can
    /// write new values into them for the caller to read after the handler returns.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_LeaveCellEventHandler([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [OutAttribute()] ref int NewRow, [InAttribute()] [OutAttribute()] ref int NewCol, [InAttribute()] [OutAttribute()] ref bool Cancel);
    
    [ComVisible(false)]
    public delegate void __Grid_LeaveRowEventHandler([InAttribute()] int Row, [InAttribute()] [OutAttribute()] ref bool Cancel);
    
    [ComVisible(false)]
    public delegate void __Grid_MaskErrorEventHandler([InAttribute()] int Row, [InAttribute()] int Col);
    
    /// <summary>
    /// All four arguments, including the float x and y coordinates, are by reference, and MouseMove
    /// and MouseUp below share this exact shape.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_MouseDownEventHandler([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);
    
    [ComVisible(false)]
    public delegate void __Grid_MouseMoveEventHandler([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);
    
    [ComVisible(false)]
    public delegate void __Grid_MouseUpEventHandler([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);
    
    [ComVisible(false)]
    public delegate void __Grid_RowColChangeEventHandler([InAttribute()] int Row, [InAttribute()] int Col);
    
    [ComVisible(false)]
    public delegate void __Grid_RowHeightChangeEventHandler([InAttribute()] int FirstRow, [InAttribute()] int LastRow);
    
    [ComVisible(false)]
    public delegate void __Grid_ScrollEventHandler();
    
    /// <summary>
    /// Unlike GetCellText, Text here is input only, so edits to the string inside a handler are not
    /// returned, while Cancel is by reference and does flow back.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Grid_SetCellTextEventHandler([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string Text, [InAttribute()] [OutAttribute()] ref bool Cancel);

    /// <summary>
    /// InterfaceIsIDispatch makes this a pure dispinterface: callers reach its members only through
    /// IDispatch::Invoke by DispId, never through vtable slots. So the DispIds, not the member
    /// order or the names, decide which method a call lands on. FNonExtensible marks that no
    /// members beyond those listed can be found at run time.
    /// </summary>
    [ComImport]
    [GuidAttribute("C9DE7DB1-C8AC-4581-B4FB-E6F16D8A5248")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FHidden)]
    public interface __Grid
    {
        /// <summary>
        /// InternalCall means the runtime provides the body as a COM call. PreserveSig keeps the
        /// signature exactly as written, so a failure is not turned into an exception by an HRESULT
        /// conversion, and every method here returns void.
        /// </summary>
        [DispIdAttribute(1)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void AfterUserSort([InAttribute()] int Col);

        [DispIdAttribute(2)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void BeforeUserSort([InAttribute()] int Col);

        [DispIdAttribute(3)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void ButtonClick([InAttribute()] int Row, [InAttribute()] int Col);

        [DispIdAttribute(4)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void CellChange([InAttribute()] int Row, [InAttribute()] int Col);

        [DispIdAttribute(5)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void Click();

        [DispIdAttribute(6)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void ComboClick([InAttribute()] short Index);

        [DispIdAttribute(7)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void ComboDropDown([InAttribute()] int Row, [InAttribute()] int Col);

        [DispIdAttribute(8)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void DblClick();

        [DispIdAttribute(9)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void EditRow([InAttribute()] int Row);

        [DispIdAttribute(10)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void EnterRow([InAttribute()] int Row);

        /// <summary>
        /// DispId 11 sits next to SetCellText's 12, although the delegates above are in
        /// alphabetical order; for a dispinterface only these numbers need to match the control's
        /// type library.
        /// </summary>
        [DispIdAttribute(11)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void GetCellText([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.BStr)] ref string Text, [InAttribute()] [OutAttribute()] ref bool Changed);

        /// <summary>
        /// Text is a BSTR passed by value; Cancel is the only argument that returns a value to the
        /// caller.
        /// </summary>
        [DispIdAttribute(12)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void SetCellText([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string Text, [InAttribute()] [OutAttribute()] ref bool Cancel);

        [DispIdAttribute(13)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void KeyDown([InAttribute()] [OutAttribute()] ref short KeyCode, [InAttribute()] short Shift);

        [DispIdAttribute(14)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void KeyPress([InAttribute()] [OutAttribute()] ref short KeyAscii);

        [DispIdAttribute(15)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void KeyUp([InAttribute()] [OutAttribute()] ref short KeyCode, [InAttribute()] [OutAttribute()] ref short Shift);

        /// <summary>
        /// The same in and by-reference split as the LeaveCell delegate; a mismatch between the two
        /// signatures would stop a handler from binding to this event.
        /// </summary>
        [DispIdAttribute(16)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void LeaveCell([InAttribute()] int Row, [InAttribute()] int Col, [InAttribute()] [OutAttribute()] ref int NewRow, [InAttribute()] [OutAttribute()] ref int NewCol, [InAttribute()] [OutAttribute()] ref bool Cancel);

        /// <summary>
        /// Cancel is by reference, so the caller can read any value the handler assigns to it.
        /// </summary>
        [DispIdAttribute(17)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void LeaveRow([InAttribute()] int Row, [InAttribute()] [OutAttribute()] ref bool Cancel);

        [DispIdAttribute(18)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void MaskError([InAttribute()] int Row, [InAttribute()] int Col);

        [DispIdAttribute(19)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void MouseDown([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);

        [DispIdAttribute(20)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void MouseMove([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);

        [DispIdAttribute(21)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void MouseUp([InAttribute()] [OutAttribute()] ref short Button, [InAttribute()] [OutAttribute()] ref short Shift, [InAttribute()] [OutAttribute()] ref float x, [InAttribute()] [OutAttribute()] ref float y);

        [DispIdAttribute(22)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void RowColChange([InAttribute()] int Row, [InAttribute()] int Col);

        [DispIdAttribute(23)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void Scroll();

        /// <summary>
        /// DispIds 24 and 25 follow Scroll's 23 even though these members fall earlier
        /// alphabetically; renumbering them would send calls to a different event.
        /// </summary>
        [DispIdAttribute(24)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void ColWidthChange([InAttribute()] int FirstCol, [InAttribute()] int LastCol);

        [DispIdAttribute(25)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        void RowHeightChange([InAttribute()] int FirstRow, [InAttribute()] int LastRow);
    }

    /// <summary>
    /// Having no InterfaceType attribute, this interface takes the default, a dual interface, which
    /// agrees with the FDual flag. As a result its members are called through vtable slots in the
    /// order they are declared here, so reordering them or putting a new member between existing
    /// ones would misroute calls.
    /// </summary>
    [ComImport]
    [GuidAttribute("E9895AE0-121F-42A7-9597-89B667F6F076")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
    public interface _VPageBreaks
    {
        /// <summary>
        /// Each member carries an explicit DispId so that late-bound IDispatch callers reach the
        /// same method as vtable callers.
        /// </summary>
        [DispIdAttribute(1610809346)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void Add([InAttribute()] int Col);

        [DispIdAttribute(1610809347)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void Remove([InAttribute()] int Index);

        [DispIdAttribute(1610809348)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void Clear();

        /// <summary>
        /// Count is declared as a method rather than a property, so managed callers have to write
        /// Count() with parentheses.
        /// </summary>
        [DispIdAttribute(1610809349)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        int Count();

        /// <summary>
        /// The return value is marshalled as a COM interface pointer to a PageBreak, selected by
        /// Index.
        /// </summary>
        [DispIdAttribute(1610809351)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PageBreak Item([InAttribute()] int Index);
    }
}
