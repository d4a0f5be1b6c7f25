/*
 * Exposes the grid control's outgoing events to .NET code as ordinary events. Grid inherits this
 * interface, so handlers attach through a Grid reference. ComEventInterface routes each add and
 * remove to __Grid_EventProvider, which advises one sink on the control's connection point per
 * handler.
 */
namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The grid's events as .NET events. ComEventInterface names the source interface and the
    /// provider that connects each handler to the control's __Grid connection point.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__Grid), typeof(__Grid_EventProvider))]
    public interface __Grid_Event
    {
        /// <summary>
        /// Each added delegate is kept in the sink helper field named after its event, for example
        /// m_AfterUserSortDelegate for this one.
        /// </summary>
        event __Grid_AfterUserSortEventHandler AfterUserSort;
        event __Grid_BeforeUserSortEventHandler BeforeUserSort;
        event __Grid_ButtonClickEventHandler ButtonClick;
        event __Grid_CellChangeEventHandler CellChange;
        /// <summary>
        /// Subscribing to several of these events makes one Advise call per handler, not one per
        /// event kind.
        /// </summary>
        event __Grid_ClickEventHandler Click;
        event __Grid_ColWidthChangeEventHandler ColWidthChange;
        event __Grid_ComboClickEventHandler ComboClick;
        event __Grid_ComboDropDownEventHandler ComboDropDown;
        event __Grid_DblClickEventHandler DblClick;
        event __Grid_EditRowEventHandler EditRow;
        event __Grid_EnterRowEventHandler EnterRow;
        event __Grid_GetCellTextEventHandler GetCellText;
        event __Grid_KeyDownEventHandler KeyDown;
        event __Grid_KeyPressEventHandler KeyPress;
        event __Grid_KeyUpEventHandler KeyUp;
        event __Grid_LeaveCellEventHandler LeaveCell;
        event __Grid_LeaveRowEventHandler LeaveRow;
        event __Grid_MaskErrorEventHandler MaskError;
        event __Grid_MouseDownEventHandler MouseDown;
        event __Grid_MouseMoveEventHandler MouseMove;
        event __Grid_MouseUpEventHandler MouseUp;
        event __Grid_RowColChangeEventHandler RowColChange;
        event __Grid_RowHeightChangeEventHandler RowHeightChange;
        event __Grid_ScrollEventHandler Scroll;
        event __Grid_SetCellTextEventHandler SetCellText;
    }
}
