/*
 * Forwards callbacks from the FlexCell grid to .NET events on an AxGrid. AxGridEventMulticaster
 * derives from FlexCell.__Grid and keeps the AxGrid it was built with. Each callback method packs
 * its arguments into one of the small event classes, or a fresh System.EventArgs when there are
 * none. It then passes that object to the matching RaiseOn method of the AxGrid, which is also
 * given as the sender. Where a callback has ref parameters, the method reads the event object's
 * fields after the Raise call returns and writes them back, so handlers can change those values
 * for the caller.
 */
namespace AxFlexCell
{
  /// <summary>
  /// Holds the row range passed to RowHeightChange; since that method takes no ref arguments,
  /// nothing a handler writes into these fields reaches the caller.
  /// </summary>
  public class __Grid_RowHeightChangeEvent
  {
    public int firstRow;
    public int lastRow;

    public __Grid_RowHeightChangeEvent(int firstRow, int lastRow)
    {
      this.firstRow = firstRow;
      this.lastRow = lastRow;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the column range passed to ColWidthChange; like the row variant, it is one-way, and
  /// edits by handlers are dropped.
  /// </summary>
  public class __Grid_ColWidthChangeEvent
  {
    public int firstCol;
    public int lastCol;

    public __Grid_ColWidthChangeEvent(int firstCol, int lastCol)
    {
      this.firstCol = firstCol;
      this.lastCol = lastCol;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the row and column passed to RowColChange; the values flow only from the callback to
  /// handlers.
  /// </summary>
  public class __Grid_RowColChangeEvent
  {
    public int row;
    public int col;

    public __Grid_RowColChangeEvent(int row, int col)
    {
      this.row = row;
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Fields are public and writable because MouseUp copies all four back after handlers run; a
  /// handler that sets x to 10.5 leaves the caller's x argument at 10.5.
  /// </summary>
  public class __Grid_MouseUpEvent
  {
    public short button;
    public short shift;
    public float x;
    public float y;

    public __Grid_MouseUpEvent(short button, short shift, float x, float y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Same shape as the mouse-up arguments; MouseMove also copies all four fields back into its ref
  /// parameters.
  /// </summary>
  public class __Grid_MouseMoveEvent
  {
    public short button;
    public short shift;
    public float x;
    public float y;

    public __Grid_MouseMoveEvent(short button, short shift, float x, float y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// MouseDown reads button, shift, x and y back from this object, so handlers may rewrite any of
  /// them.
  /// </summary>
  public class __Grid_MouseDownEvent
  {
    public short button;
    public short shift;
    public float x;
    public float y;

    public __Grid_MouseDownEvent(short button, short shift, float x, float y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the row and column passed to MaskError; nothing is copied back.
  /// </summary>
  public class __Grid_MaskErrorEvent
  {
    public int row;
    public int col;

    public __Grid_MaskErrorEvent(int row, int col)
    {
      this.row = row;
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Only cancel travels back: LeaveRow writes it to its ref argument, while a change to row stays
  /// inside this object.
  /// </summary>
  public class __Grid_LeaveRowEvent
  {
    public int row;
    public bool cancel;

    public __Grid_LeaveRowEvent(int row, bool cancel)
    {
      this.row = row;
      this.cancel = cancel;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// LeaveCell copies back newRow, newCol and cancel but not row or col; with row 2, col 3, newRow
  /// 4, newCol 3, a handler that sets newRow to 5 and row to 9 leaves the caller with newRow 5 and
  /// its own row unchanged.
  /// </summary>
  public class __Grid_LeaveCellEvent
  {
    public int row;
    public int col;
    public int newRow;
    public int newCol;
    public bool cancel;

    public __Grid_LeaveCellEvent(int row, int col, int newRow, int newCol, bool cancel)
    {
      this.row = row;
      this.col = col;
      this.newRow = newRow;
      this.newCol = newCol;
      this.cancel = cancel;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// KeyUp copies both keyCode and shift back to its ref arguments after handlers run.
  /// </summary>
  public class __Grid_KeyUpEvent
  {
    public short keyCode;
    public short shift;

    public __Grid_KeyUpEvent(short keyCode, short shift)
    {
      this.keyCode = keyCode;
      this.shift = shift;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// The single field is copied back by KeyPress, so a handler that sets keyAscii to 0 makes the
  /// caller's keyAscii 0.
  /// </summary>
  public class __Grid_KeyPressEvent
  {
    public short keyAscii;

    public __Grid_KeyPressEvent(short keyAscii)
    {
      this.keyAscii = keyAscii;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Only keyCode is copied back by KeyDown; shift reaches that method by value, so a handler's
  /// change to shift is dropped.
  /// </summary>
  public class __Grid_KeyDownEvent
  {
    public short keyCode;
    public short shift;

    public __Grid_KeyDownEvent(short keyCode, short shift)
    {
      this.keyCode = keyCode;
      this.shift = shift;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// SetCellText takes text by value, so only cancel reaches the caller; rewriting text here has no
  /// effect outside this object.
  /// </summary>
  public class __Grid_SetCellTextEvent
  {
    public int row;
    public int col;
    public string text;
    public bool cancel;

    public __Grid_SetCellTextEvent(int row, int col, string text, bool cancel)
    {
      this.row = row;
      this.col = col;
      this.text = text;
      this.cancel = cancel;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// GetCellText copies both text and changed back; the caller's text is passed in as-is, including
  /// null.
  /// </summary>
  public class __Grid_GetCellTextEvent
  {
    public int row;
    public int col;
    public string text;
    public bool changed;

    public __Grid_GetCellTextEvent(int row, int col, string text, bool changed)
    {
      this.row = row;
      this.col = col;
      this.text = text;
      this.changed = changed;
    }
  }
}

namespace AxFlexCell
{
  public class __Grid_EnterRowEvent
  {
    public int row;

    public __Grid_EnterRowEvent(int row)
    {
      this.row = row;
    }
  }
}

namespace AxFlexCell
{
  public class __Grid_EditRowEvent
  {
    public int row;

    public __Grid_EditRowEvent(int row)
    {
      this.row = row;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the row and column passed to ComboDropDown; it is one-way.
  /// </summary>
  public class __Grid_ComboDropDownEvent
  {
    public int row;
    public int col;

    public __Grid_ComboDropDownEvent(int row, int col)
    {
      this.row = row;
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// The index is a short, matching the callback's parameter, and is not copied back.
  /// </summary>
  public class __Grid_ComboClickEvent
  {
    public short index;

    public __Grid_ComboClickEvent(short index)
    {
      this.index = index;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the row and column passed to CellChange; it is one-way.
  /// </summary>
  public class __Grid_CellChangeEvent
  {
    public int row;
    public int col;

    public __Grid_CellChangeEvent(int row, int col)
    {
      this.row = row;
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the row and column passed to ButtonClick; it is one-way.
  /// </summary>
  public class __Grid_ButtonClickEvent
  {
    public int row;
    public int col;

    public __Grid_ButtonClickEvent(int row, int col)
    {
      this.row = row;
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the column passed to BeforeUserSort; the method has no ref parameter, so handlers cannot
  /// send a value back through it.
  /// </summary>
  public class __Grid_BeforeUserSortEvent
  {
    public int col;

    public __Grid_BeforeUserSortEvent(int col)
    {
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Holds the column passed to AfterUserSort; it is one-way, like the before-sort object.
  /// </summary>
  public class __Grid_AfterUserSortEvent
  {
    public int col;

    public __Grid_AfterUserSortEvent(int col)
    {
      this.col = col;
    }
  }
}

namespace AxFlexCell
{
  public class AxGridEventMulticaster : FlexCell.__Grid
  {
    /// <summary>
    /// This object is both the target of every Raise call and the sender passed with it; it is set
    /// only in the constructor, so a null parent makes every callback throw NullReferenceException.
    /// </summary>
    private AxGrid parent;

    public AxGridEventMulticaster(AxGrid parent)
    {
      this.parent = parent;
    }

    /// <summary>
    /// Value-only forwarding: a new event object is built per call and discarded once handlers
    /// return.
    /// </summary>
    public virtual void RowHeightChange(int firstRow, int lastRow)
    {
      __Grid_RowHeightChangeEvent e = new __Grid_RowHeightChangeEvent(firstRow, lastRow);
      this.parent.RaiseOnRowHeightChange(this.parent, e);
    }

    public virtual void ColWidthChange(int firstCol, int lastCol)
    {
      __Grid_ColWidthChangeEvent e = new __Grid_ColWidthChangeEvent(firstCol, lastCol);
      this.parent.RaiseOnColWidthChange(this.parent, e);
    }

    /// <summary>
    /// A new EventArgs is created on each call, even though it carries no data.
    /// </summary>
    public virtual void Scroll()
    {
      System.EventArgs e = new System.EventArgs();
      this.parent.RaiseOnScroll(this.parent, e);
    }

    public virtual void RowColChange(int row, int col)
    {
      __Grid_RowColChangeEvent e = new __Grid_RowColChangeEvent(row, col);
      this.parent.RaiseOnRowColChange(this.parent, e);
    }

    /// <summary>
    /// The copy-back must follow the Raise call; reading e any earlier would just return the
    /// caller's own values.
    /// </summary>
    public virtual void MouseUp(ref short button, ref short shift, ref float x, ref float y)
    {
      __Grid_MouseUpEvent e = new __Grid_MouseUpEvent(button, shift, x, y);
      this.parent.RaiseOnMouseUpEvent(this.parent, e);
      button = e.button;
      shift = e.shift;
      x = e.x;
      y = e.y;
    }

    public virtual void MouseMove(ref short button, ref short shift, ref float x, ref float y)
    {
      __Grid_MouseMoveEvent e = new __Grid_MouseMoveEvent(button, shift, x, y);
      this.parent.RaiseOnMouseMoveEvent(this.parent, e);
      button = e.button;
      shift = e.shift;
      x = e.x;
      y = e.y;
    }

    public virtual void MouseDown(ref short button, ref short shift, ref float x, ref float y)
    {
      __Grid_MouseDownEvent e = new __Grid_MouseDownEvent(button, shift, x, y);
      this.parent.RaiseOnMouseDownEvent(this.parent, e);
      button = e.button;
      shift = e.shift;
      x = e.x;
      y = e.y;
    }

    public virtual void MaskError(int row, int col)
    {
      __Grid_MaskErrorEvent e = new __Grid_MaskErrorEvent(row, col);
      this.parent.RaiseOnMaskError(this.parent, e);
    }

    /// <summary>
    /// The incoming cancel value is passed to handlers first, so a handler sees whatever the caller
    /// already set before deciding.
    /// </summary>
    public virtual void LeaveRow(int row, ref bool cancel)
    {
      __Grid_LeaveRowEvent e = new __Grid_LeaveRowEvent(row, cancel);
      this.parent.RaiseOnLeaveRow(this.parent, e);
      cancel = e.cancel;
    }

    /// <summary>
    /// The row and col arguments go into the event but are never written back, unlike newRow,
    /// newCol and cancel.
    /// </summary>
    public virtual void LeaveCell(
      int row,
      int col,
      ref int newRow,
      ref int newCol,
      ref bool cancel)
    {
      __Grid_LeaveCellEvent e = new __Grid_LeaveCellEvent(row, col, newRow, newCol, cancel);
      this.parent.RaiseOnLeaveCell(this.parent, e);
      newRow = e.newRow;
      newCol = e.newCol;
      cancel = e.cancel;
    }

    public virtual void KeyUp(ref short keyCode, ref short shift)
    {
      __Grid_KeyUpEvent e = new __Grid_KeyUpEvent(keyCode, shift);
      this.parent.RaiseOnKeyUpEvent(this.parent, e);
      keyCode = e.keyCode;
      shift = e.shift;
    }

    public virtual void KeyPress(ref short keyAscii)
    {
      __Grid_KeyPressEvent e = new __Grid_KeyPressEvent(keyAscii);
      this.parent.RaiseOnKeyPressEvent(this.parent, e);
      keyAscii = e.keyAscii;
    }

    /// <summary>
    /// Unlike KeyUp, shift is a value parameter here, so only keyCode can be changed by handlers.
    /// </summary>
    public virtual void KeyDown(ref short keyCode, short shift)
    {
      __Grid_KeyDownEvent e = new __Grid_KeyDownEvent(keyCode, shift);
      this.parent.RaiseOnKeyDownEvent(this.parent, e);
      keyCode = e.keyCode;
    }

    /// <summary>
    /// Only cancel is written back after handlers run; text is not.
    /// </summary>
    public virtual void SetCellText(int row, int col, string text, ref bool cancel)
    {
      __Grid_SetCellTextEvent e = new __Grid_SetCellTextEvent(row, col, text, cancel);
      this.parent.RaiseOnSetCellText(this.parent, e);
      cancel = e.cancel;
    }

    /// <summary>
    /// Handlers receive the caller's current text and changed flag and may replace both; the caller
    /// gets whatever values remain in e.
    /// </summary>
    public virtual void GetCellText(int row, int col, ref string text, ref bool changed)
    {
      __Grid_GetCellTextEvent e = new __Grid_GetCellTextEvent(row, col, text, changed);
      this.parent.RaiseOnGetCellText(this.parent, e);
      text = e.text;
      changed = e.changed;
    }

    public virtual void EnterRow(int row)
    {
      __Grid_EnterRowEvent e = new __Grid_EnterRowEvent(row);
      this.parent.RaiseOnEnterRow(this.parent, e);
    }

    public virtual void EditRow(int row)
    {
      __Grid_EditRowEvent e = new __Grid_EditRowEvent(row);
      this.parent.RaiseOnEditRow(this.parent, e);
    }

    public virtual void DblClick()
    {
      System.EventArgs e = new System.EventArgs();
      this.parent.RaiseOnDblClick(this.parent, e);
    }

    public virtual void ComboDropDown(int row, int col)
    {
      __Grid_ComboDropDownEvent e = new __Grid_ComboDropDownEvent(row, col);
      this.parent.RaiseOnComboDropDown(this.parent, e);
    }

    public virtual void ComboClick(short index)
    {
      __Grid_ComboClickEvent e = new __Grid_ComboClickEvent(index);
      this.parent.RaiseOnComboClick(this.parent, e);
    }

    /// <summary>
    /// Dispatches through RaiseOnClickEvent rather than a RaiseOnClick name, matching the mouse and
    /// key methods that also end in Event.
    /// </summary>
    public virtual void Click()
    {
      System.EventArgs e = new System.EventArgs();
      this.parent.RaiseOnClickEvent(this.parent, e);
    }

    public virtual void CellChange(int row, int col)
    {
      __Grid_CellChangeEvent e = new __Grid_CellChangeEvent(row, col);
      this.parent.RaiseOnCellChange(this.parent, e);
    }

    public virtual void ButtonClick(int row, int col)
    {
      __Grid_ButtonClickEvent e = new __Grid_ButtonClickEvent(row, col);
      this.parent.RaiseOnButtonClick(this.parent, e);
    }

    public virtual void BeforeUserSort(int col)
    {
      __Grid_BeforeUserSortEvent e = new __Grid_BeforeUserSortEvent(col);
      this.parent.RaiseOnBeforeUserSort(this.parent, e);
    }

    public virtual void AfterUserSort(int col)
    {
      __Grid_AfterUserSortEvent e = new __Grid_AfterUserSortEvent(col);
      this.parent.RaiseOnAfterUserSort(this.parent, e);
    }
  }
}

namespace AxFlexCell
{
  /// <summary>
  /// Every handler type here takes object as sender; the multicaster always passes its AxGrid
  /// parent in that slot.
  /// </summary>
  public delegate void __Grid_AfterUserSortEventHandler(object sender, __Grid_AfterUserSortEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_BeforeUserSortEventHandler(object sender, __Grid_BeforeUserSortEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_ButtonClickEventHandler(object sender, __Grid_ButtonClickEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_CellChangeEventHandler(object sender, __Grid_CellChangeEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_ColWidthChangeEventHandler(object sender, __Grid_ColWidthChangeEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_ComboClickEventHandler(object sender, __Grid_ComboClickEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_ComboDropDownEventHandler(object sender, __Grid_ComboDropDownEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_EditRowEventHandler(object sender, __Grid_EditRowEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_EnterRowEventHandler(object sender, __Grid_EnterRowEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_GetCellTextEventHandler(object sender, __Grid_GetCellTextEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_KeyDownEventHandler(object sender, __Grid_KeyDownEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_KeyPressEventHandler(object sender, __Grid_KeyPressEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_KeyUpEventHandler(object sender, __Grid_KeyUpEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_LeaveCellEventHandler(object sender, __Grid_LeaveCellEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_LeaveRowEventHandler(object sender, __Grid_LeaveRowEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_MaskErrorEventHandler(object sender, __Grid_MaskErrorEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_MouseDownEventHandler(object sender, __Grid_MouseDownEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_MouseMoveEventHandler(object sender, __Grid_MouseMoveEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_MouseUpEventHandler(object sender, __Grid_MouseUpEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_RowColChangeEventHandler(object sender, __Grid_RowColChangeEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_RowHeightChangeEventHandler(object sender, __Grid_RowHeightChangeEvent e);
}

namespace AxFlexCell
{
  public delegate void __Grid_SetCellTextEventHandler(object sender, __Grid_SetCellTextEvent e);
}
