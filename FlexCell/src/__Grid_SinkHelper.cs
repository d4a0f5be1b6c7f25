/*
 * Forwards each grid event call to a delegate kept in a matching public field, so an owner can
 * route grid notifications to its own handlers by assigning those fields. Every event method
 * follows one pattern: it reads its field and, if a handler is set, invokes it with the same
 * arguments in the same order. With no handler the call returns without effect. Arguments passed
 * by ref reach the handler by ref, so any value the handler writes is what the caller sees after
 * the method returns. A new instance starts with every handler null and the cookie at zero, and
 * nothing in this class changes them afterwards.
 */
namespace FlexCell {
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface for this type,
    /// so COM clients reach it only through the interfaces it implements, not through its own
    /// public members.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    internal sealed class __Grid_SinkHelper : __Grid {
        /// <summary>
        /// Both bounds go to the handler as given; nothing here checks that FirstRow is at most
        /// LastRow, so a handler cannot rely on an ordered range.
        /// </summary>
        public void RowHeightChange(int FirstRow, int LastRow) {
            if ((this.m_RowHeightChangeDelegate != null)) {
                this.m_RowHeightChangeDelegate(FirstRow, LastRow);
            }
        }

        /// <summary>
        /// Same forwarding as RowHeightChange, but for a span of columns, again with no check on
        /// the order of the bounds.
        /// </summary>
        public void ColWidthChange(int FirstCol, int LastCol) {
            if ((this.m_ColWidthChangeDelegate != null)) {
                this.m_ColWidthChangeDelegate(FirstCol, LastCol);
            }
        }

        /// <summary>
        /// Takes no arguments, so the handler learns only that the event fired; this method passes
        /// no position.
        /// </summary>
        public void Scroll() {
            if ((this.m_ScrollDelegate != null)) {
                this.m_ScrollDelegate();
            }
        }

        /// <summary>
        /// Row and Col are passed by value, so a handler cannot redirect the current cell through
        /// this call.
        /// </summary>
        public void RowColChange(int Row, int Col) {
            if ((this.m_RowColChangeDelegate != null)) {
                this.m_RowColChangeDelegate(Row, Col);
            }
        }

        /// <summary>
        /// All four arguments are ref, so a handler can overwrite the button, shift state or
        /// coordinates, and the caller reads the new values after return; MouseMove and MouseDown
        /// below work the same way.
        /// </summary>
        public void MouseUp(ref short Button, ref short Shift, ref float x, ref float y) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }

        /// <summary>
        /// Each mouse delegate type must keep the same four ref parameters as this method, or the
        /// forwarding call would no longer compile.
        /// </summary>
        public void MouseMove(ref short Button, ref short Shift, ref float x, ref float y) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }

        public void MouseDown(ref short Button, ref short Shift, ref float x, ref float y) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }

        /// <summary>
        /// The failing cell arrives by value, and there is no ref flag here, so the handler is told
        /// where the error happened but cannot cancel or change anything through this call.
        /// </summary>
        public void MaskError(int Row, int Col) {
            if ((this.m_MaskErrorDelegate != null)) {
                this.m_MaskErrorDelegate(Row, Col);
            }
        }

        /// <summary>
        /// Cancel is passed by ref, so whatever the handler assigns to it is what the grid gets back
        /// when this returns. With no handler it comes back unchanged.
        /// </summary>
        public void LeaveRow(int Row, ref bool Cancel) {
            if ((this.m_LeaveRowDelegate != null)) {
                this.m_LeaveRowDelegate(Row, ref Cancel);
            }
        }

        /// <summary>
        /// NewRow, NewCol and Cancel go to the handler by ref and come back to the grid with any
        /// changes. Row and Col are copies, so changing them in the handler has no effect outside.
        /// </summary>
        public void LeaveCell(int Row, int Col, ref int NewRow, ref int NewCol, ref bool Cancel) {
            if ((this.m_LeaveCellDelegate != null)) {
                this.m_LeaveCellDelegate(Row, Col, ref NewRow, ref NewCol, ref Cancel);
            }
        }

        /// <summary>
        /// Both KeyCode and Shift are ref here, unlike KeyDown, where Shift is a copy; a Shift
        /// change made by a handler reaches the caller only for KeyUp.
        /// </summary>
        public void KeyUp(ref short KeyCode, ref short Shift) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref KeyCode, ref Shift);
            }
        }

        /// <summary>
        /// KeyAscii is ref, so a key code the handler assigns is the one the grid sees afterwards.
        /// </summary>
        public void KeyPress(ref short KeyAscii) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref KeyAscii);
            }
        }

        /// <summary>
        /// Only KeyCode is ref. Shift is a copy, so a handler that changes Shift has no effect on the
        /// caller.
        /// </summary>
        public void KeyDown(ref short KeyCode, short Shift) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref KeyCode, Shift);
            }
        }

        /// <summary>
        /// Only Cancel comes back to the grid. Text is a copy, so the handler can read it but
        /// cannot change it for the caller.
        /// </summary>
        public void SetCellText(int Row, int Col, string Text, ref bool Cancel) {
            if ((this.m_SetCellTextDelegate != null)) {
                this.m_SetCellTextDelegate(Row, Col, Text, ref Cancel);
            }
        }

        /// <summary>
        /// Text and Changed are ref, so the handler can supply the cell's text and set the flag. With
        /// no handler both return exactly as the grid passed them.
        /// </summary>
        public void GetCellText(int Row, int Col, ref string Text, ref bool Changed) {
            if ((this.m_GetCellTextDelegate != null)) {
                this.m_GetCellTextDelegate(Row, Col, ref Text, ref Changed);
            }
        }

        /// <summary>
        /// Each invocation is synchronous: the method returns only after the handler does, and
        /// nothing here catches an exception the handler throws, so it propagates to the caller.
        /// </summary>
        public void EnterRow(int Row) {
            if ((this.m_EnterRowDelegate != null)) {
                this.m_EnterRowDelegate(Row);
            }
        }

        /// <summary>
        /// The row number passes by value, so a handler cannot alter it for the caller.
        /// </summary>
        public void EditRow(int Row) {
            if ((this.m_EditRowDelegate != null)) {
                this.m_EditRowDelegate(Row);
            }
        }

        /// <summary>
        /// Like Click, this carries no arguments, so handlers receive no position or cell.
        /// </summary>
        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }

        public void ComboDropDown(int Row, int Col) {
            if ((this.m_ComboDropDownDelegate != null)) {
                this.m_ComboDropDownDelegate(Row, Col);
            }
        }

        /// <summary>
        /// Index is a short passed by value, and this method does not check it against any range
        /// before forwarding.
        /// </summary>
        public void ComboClick(short Index) {
            if ((this.m_ComboClickDelegate != null)) {
                this.m_ComboClickDelegate(Index);
            }
        }

        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }

        public void CellChange(int Row, int Col) {
            if ((this.m_CellChangeDelegate != null)) {
                this.m_CellChangeDelegate(Row, Col);
            }
        }

        /// <summary>
        /// Shares the by-value (Row, Col) shape of CellChange and ComboDropDown, so nothing flows
        /// back from the handler to the caller.
        /// </summary>
        public void ButtonClick(int Row, int Col) {
            if ((this.m_ButtonClickDelegate != null)) {
                this.m_ButtonClickDelegate(Row, Col);
            }
        }

        /// <summary>
        /// BeforeUserSort and AfterUserSort only notify: they have no ref parameter, so a handler
        /// cannot cancel the sort or change its column through these calls.
        /// </summary>
        public void BeforeUserSort(int Col) {
            if ((this.m_BeforeUserSortDelegate != null)) {
                this.m_BeforeUserSortDelegate(Col);
            }
        }

        public void AfterUserSort(int Col) {
            if ((this.m_AfterUserSortDelegate != null)) {
                this.m_AfterUserSortDelegate(Col);
            }
        }

        /// <summary>
        /// Each field holds a single delegate reference, so assigning with = replaces any earlier
        /// handler, while a multicast delegate assigned here runs all its targets on one call.
        /// </summary>
        public __Grid_RowHeightChangeEventHandler m_RowHeightChangeDelegate;

        public __Grid_ColWidthChangeEventHandler m_ColWidthChangeDelegate;

        public __Grid_ScrollEventHandler m_ScrollDelegate;

        public __Grid_RowColChangeEventHandler m_RowColChangeDelegate;

        public __Grid_MouseUpEventHandler m_MouseUpDelegate;

        public __Grid_MouseMoveEventHandler m_MouseMoveDelegate;

        public __Grid_MouseDownEventHandler m_MouseDownDelegate;

        public __Grid_MaskErrorEventHandler m_MaskErrorDelegate;

        /// <summary>
        /// For events with ref parameters, such as LeaveRow and LeaveCell, the delegate type's
        /// parameters must stay ref to match the forwarding calls above.
        /// </summary>
        public __Grid_LeaveRowEventHandler m_LeaveRowDelegate;

        public __Grid_LeaveCellEventHandler m_LeaveCellDelegate;

        public __Grid_KeyUpEventHandler m_KeyUpDelegate;

        public __Grid_KeyPressEventHandler m_KeyPressDelegate;

        public __Grid_KeyDownEventHandler m_KeyDownDelegate;

        public __Grid_SetCellTextEventHandler m_SetCellTextDelegate;

        public __Grid_GetCellTextEventHandler m_GetCellTextDelegate;

        public __Grid_EnterRowEventHandler m_EnterRowDelegate;

        public __Grid_EditRowEventHandler m_EditRowDelegate;

        public __Grid_DblClickEventHandler m_DblClickDelegate;

        public __Grid_ComboDropDownEventHandler m_ComboDropDownDelegate;

        public __Grid_ComboClickEventHandler m_ComboClickDelegate;

        public __Grid_ClickEventHandler m_ClickDelegate;

        public __Grid_CellChangeEventHandler m_CellChangeDelegate;

        public __Grid_ButtonClickEventHandler m_ButtonClickDelegate;

        public __Grid_BeforeUserSortEventHandler m_BeforeUserSortDelegate;

        public __Grid_AfterUserSortEventHandler m_AfterUserSortDelegate;

        /// <summary>
        /// Public and set to zero on construction; no method of this class reads or writes it
        /// afterwards.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Internal, so only code in the same assembly can create a sink.
        /// </summary>
        internal __Grid_SinkHelper() {
            // These assignments repeat the default field values, so a fresh sink forwards nothing
            // until an owner sets the delegate fields.
            this.m_dwCookie = 0;
            this.m_RowHeightChangeDelegate = null;
            this.m_ColWidthChangeDelegate = null;
            this.m_ScrollDelegate = null;
            this.m_RowColChangeDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MaskErrorDelegate = null;
            this.m_LeaveRowDelegate = null;
            this.m_LeaveCellDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_SetCellTextDelegate = null;
            this.m_GetCellTextDelegate = null;
            this.m_EnterRowDelegate = null;
            this.m_EditRowDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_ComboDropDownDelegate = null;
            this.m_ComboClickDelegate = null;
            this.m_ClickDelegate = null;
            this.m_CellChangeDelegate = null;
            this.m_ButtonClickDelegate = null;
            this.m_BeforeUserSortDelegate = null;
            this.m_AfterUserSortDelegate = null;
        }
    }
}
