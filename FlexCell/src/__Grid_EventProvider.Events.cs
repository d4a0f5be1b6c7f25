/*
 * Completes the event provider. Each __Grid_Event event is implemented explicitly and passes its
 * add and remove to the matching add_ and remove_ method, which manage the sink helpers and the
 * shared connection point. The finalizer and Dispose both end in UnadviseAll. Under the same lock
 * as those methods, it unadvises every helper still listed and clears both shared fields.
 */
namespace FlexCell
{
/// <summary>
/// The events of __Grid_Event, implemented explicitly, each forwarding to its add_ and remove_ method, and the teardown
/// that Dispose calls.
/// </summary>
internal sealed partial class __Grid_EventProvider
{
    /// <summary>
    /// Because these are explicit implementations, the events are reached only through a
    /// __Grid_Event reference such as a Grid. Code holding the provider's class type calls
    /// add_AfterUserSort and remove_AfterUserSort instead.
    /// </summary>
    event __Grid_AfterUserSortEventHandler __Grid_Event.AfterUserSort
    {
        add { add_AfterUserSort(value); }
        remove { remove_AfterUserSort(value); }
    }

    event __Grid_BeforeUserSortEventHandler __Grid_Event.BeforeUserSort
    {
        add { add_BeforeUserSort(value); }
        remove { remove_BeforeUserSort(value); }
    }

    event __Grid_ButtonClickEventHandler __Grid_Event.ButtonClick
    {
        add { add_ButtonClick(value); }
        remove { remove_ButtonClick(value); }
    }

    event __Grid_CellChangeEventHandler __Grid_Event.CellChange
    {
        add { add_CellChange(value); }
        remove { remove_CellChange(value); }
    }

    event __Grid_ClickEventHandler __Grid_Event.Click
    {
        add { add_Click(value); }
        remove { remove_Click(value); }
    }

    event __Grid_ColWidthChangeEventHandler __Grid_Event.ColWidthChange
    {
        add { add_ColWidthChange(value); }
        remove { remove_ColWidthChange(value); }
    }

    event __Grid_ComboClickEventHandler __Grid_Event.ComboClick
    {
        add { add_ComboClick(value); }
        remove { remove_ComboClick(value); }
    }

    event __Grid_ComboDropDownEventHandler __Grid_Event.ComboDropDown
    {
        add { add_ComboDropDown(value); }
        remove { remove_ComboDropDown(value); }
    }

    event __Grid_DblClickEventHandler __Grid_Event.DblClick
    {
        add { add_DblClick(value); }
        remove { remove_DblClick(value); }
    }

    event __Grid_EditRowEventHandler __Grid_Event.EditRow
    {
        add { add_EditRow(value); }
        remove { remove_EditRow(value); }
    }

    event __Grid_EnterRowEventHandler __Grid_Event.EnterRow
    {
        add { add_EnterRow(value); }
        remove { remove_EnterRow(value); }
    }

    event __Grid_GetCellTextEventHandler __Grid_Event.GetCellText
    {
        add { add_GetCellText(value); }
        remove { remove_GetCellText(value); }
    }

    event __Grid_KeyDownEventHandler __Grid_Event.KeyDown
    {
        add { add_KeyDown(value); }
        remove { remove_KeyDown(value); }
    }

    event __Grid_KeyPressEventHandler __Grid_Event.KeyPress
    {
        add { add_KeyPress(value); }
        remove { remove_KeyPress(value); }
    }

    event __Grid_KeyUpEventHandler __Grid_Event.KeyUp
    {
        add { add_KeyUp(value); }
        remove { remove_KeyUp(value); }
    }

    event __Grid_LeaveCellEventHandler __Grid_Event.LeaveCell
    {
        add { add_LeaveCell(value); }
        remove { remove_LeaveCell(value); }
    }

    event __Grid_LeaveRowEventHandler __Grid_Event.LeaveRow
    {
        add { add_LeaveRow(value); }
        remove { remove_LeaveRow(value); }
    }

    event __Grid_MaskErrorEventHandler __Grid_Event.MaskError
    {
        add { add_MaskError(value); }
        remove { remove_MaskError(value); }
    }

    event __Grid_MouseDownEventHandler __Grid_Event.MouseDown
    {
        add { add_MouseDown(value); }
        remove { remove_MouseDown(value); }
    }

    event __Grid_MouseMoveEventHandler __Grid_Event.MouseMove
    {
        add { add_MouseMove(value); }
        remove { remove_MouseMove(value); }
    }

    event __Grid_MouseUpEventHandler __Grid_Event.MouseUp
    {
        add { add_MouseUp(value); }
        remove { remove_MouseUp(value); }
    }

    event __Grid_RowColChangeEventHandler __Grid_Event.RowColChange
    {
        add { add_RowColChange(value); }
        remove { remove_RowColChange(value); }
    }

    event __Grid_RowHeightChangeEventHandler __Grid_Event.RowHeightChange
    {
        add { add_RowHeightChange(value); }
        remove { remove_RowHeightChange(value); }
    }

    event __Grid_ScrollEventHandler __Grid_Event.Scroll
    {
        add { add_Scroll(value); }
        remove { remove_Scroll(value); }
    }

    event __Grid_SetCellTextEventHandler __Grid_Event.SetCellText
    {
        add { add_SetCellText(value); }
        remove { remove_SetCellText(value); }
    }

    /// <summary>
    /// Runs the teardown when the provider is collected without Dispose.
    /// </summary>
    ~__Grid_EventProvider()
    {
        // UnadviseAll takes the lock itself, so this call waits for any add or remove still
        // running on another thread.
        UnadviseAll();
    }

    /// <summary>
    /// Unadvises every helper still connected and drops the connection point.
    /// </summary>
    private void UnadviseAll()
    {
        System.Threading.Monitor.Enter(this);
        try
        {
            // A null connection point means nothing is advised. No handler was added, the last one
            // was removed, or the teardown already ran, so a second Dispose does nothing.
            if (m_ConnectionPoint != null)
            {
                // Each helper is unadvised with the cookie Advise gave it. While the connection
                // point is non-null the list is too, because Init and the last removal set and
                // clear them together.
                foreach (__Grid_SinkHelper eventSinkHelper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                // With both fields null the provider is back in its state before the first add, so
                // a later add starts over with Init.
                m_aEventSinkHelpers = null;
                m_ConnectionPoint = null;
            }
        }
        catch (System.Exception)
        {
        }
        finally
        {
            // Exit sits in finally so the lock is released whether the loop finishes or an
            // exception was caught.
            System.Threading.Monitor.Exit(this);
        }
    }
}
}
