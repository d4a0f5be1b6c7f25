namespace FlexCell {
    using System.Runtime.InteropServices;

    /// <summary>
    /// Without a class interface, COM sees this object only through the __Grid interface it
    /// implements, so the methods are reached only through that interface's layout.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    internal sealed class __Grid_SinkHelper : __Grid {
        /// <summary>
        /// Each event method follows the same rule: it calls the matching handler field when one is
        /// set and otherwise returns without doing anything.
        /// </summary>
        public void RowHeightChange(int b, int c) {
            if ((this.m_RowHeightChangeDelegate != null)) {
                this.m_RowHeightChangeDelegate(b, c);
            }
        }

        public void ColWidthChange(int b, int c) {
            if ((this.m_ColWidthChangeDelegate != null)) {
                this.m_ColWidthChangeDelegate(b, c);
            }
        }

        public void Scroll() {
            if ((this.m_ScrollDelegate != null)) {
                this.m_ScrollDelegate();
            }
        }

        public void RowColChange(int b, int c) {
            if ((this.m_RowColChangeDelegate != null)) {
                this.m_RowColChangeDelegate(b, c);
            }
        }

        /// <summary>
        /// All four values are ref, so a handler's changes reach the grid, as in the other mouse
        /// events.
        /// </summary>
        public void MouseUp(ref short b, ref short c, ref float d, ref float e) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(ref b, ref c, ref d, ref e);
            }
        }

        public void MouseMove(ref short b, ref short c, ref float d, ref float e) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(ref b, ref c, ref d, ref e);
            }
        }

        public void MouseDown(ref short b, ref short c, ref float d, ref float e) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(ref b, ref c, ref d, ref e);
            }
        }

        public void MaskError(int b, int c) {
            if ((this.m_MaskErrorDelegate != null)) {
                this.m_MaskErrorDelegate(b, c);
            }
        }

        /// <summary>
        /// c is passed by ref, so whatever the handler assigns to it is what the grid gets back
        /// when this returns. With no handler it comes back unchanged.
        /// </summary>
        public void LeaveRow(int b, ref bool c) {
            if ((this.m_LeaveRowDelegate != null)) {
                this.m_LeaveRowDelegate(b, ref c);
            }
        }

        /// <summary>
        /// d, e and f go to the handler by ref and come back to the grid with any changes. b and c
        /// are copies, so changing them in the handler has no effect outside.
        /// </summary>
        public void LeaveCell(int b, int c, ref int d, ref int e, ref bool f) {
            if ((this.m_LeaveCellDelegate != null)) {
                this.m_LeaveCellDelegate(b, c, ref d, ref e, ref f);
            }
        }

        public void KeyUp(ref short b, ref short c) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref b, ref c);
            }
        }

        /// <summary>
        /// b is ref, so a key code the handler assigns is the one the grid sees afterwards.
        /// </summary>
        public void KeyPress(ref short b) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref b);
            }
        }

        /// <summary>
        /// Only b is ref. c is a copy, so a handler that changes c has no effect on the caller.
        /// </summary>
        public void KeyDown(ref short b, short c) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref b, c);
            }
        }

        /// <summary>
        /// Only e comes back to the grid. The text d is a copy, so the handler can read it but
        /// cannot change it for the caller.
        /// </summary>
        public void SetCellText(int b, int c, string d, ref bool e) {
            if ((this.m_SetCellTextDelegate != null)) {
                this.m_SetCellTextDelegate(b, c, d, ref e);
            }
        }

        /// <summary>
        /// d and e are ref, so the handler can supply the cell's text and set the flag. With no
        /// handler both return exactly as the grid passed them.
        /// </summary>
        public void GetCellText(int b, int c, ref string d, ref bool e) {
            if ((this.m_GetCellTextDelegate != null)) {
                this.m_GetCellTextDelegate(b, c, ref d, ref e);
            }
        }

        public void EnterRow(int b) {
            if ((this.m_EnterRowDelegate != null)) {
                this.m_EnterRowDelegate(b);
            }
        }

        public void EditRow(int b) {
            if ((this.m_EditRowDelegate != null)) {
                this.m_EditRowDelegate(b);
            }
        }

        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }

        public void ComboDropDown(int b, int c) {
            if ((this.m_ComboDropDownDelegate != null)) {
                this.m_ComboDropDownDelegate(b, c);
            }
        }

        public void ComboClick(short b) {
            if ((this.m_ComboClickDelegate != null)) {
                this.m_ComboClickDelegate(b);
            }
        }

        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }

        public void CellChange(int b, int c) {
            if ((this.m_CellChangeDelegate != null)) {
                this.m_CellChangeDelegate(b, c);
            }
        }

        public void ButtonClick(int b, int c) {
            if ((this.m_ButtonClickDelegate != null)) {
                this.m_ButtonClickDelegate(b, c);
            }
        }

        public void BeforeUserSort(int b) {
            if ((this.m_BeforeUserSortDelegate != null)) {
                this.m_BeforeUserSortDelegate(b);
            }
        }

        public void AfterUserSort(int b) {
            if ((this.m_AfterUserSortDelegate != null)) {
                this.m_AfterUserSortDelegate(b);
            }
        }

        /// <summary>
        /// The host assigns these public fields directly. Setting one to null makes its event a
        /// no-op again.
        /// </summary>
        public __Grid_RowHeightChangeEventHandler m_RowHeightChangeDelegate;

        public __Grid_ColWidthChangeEventHandler m_ColWidthChangeDelegate;

        public __Grid_ScrollEventHandler m_ScrollDelegate;

        public __Grid_RowColChangeEventHandler m_RowColChangeDelegate;

        public __Grid_MouseUpEventHandler m_MouseUpDelegate;

        public __Grid_MouseMoveEventHandler m_MouseMoveDelegate;

        public __Grid_MouseDownEventHandler m_MouseDownDelegate;

        public __Grid_MaskErrorEventHandler m_MaskErrorDelegate;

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

        public int m_dwCookie;

        /// <summary>
        /// Every handler starts unset, so each event is ignored until the host assigns a handler.
        /// </summary>
        internal __Grid_SinkHelper() {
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
