/*
 * Creates the grid object by its ProgID, puts its window inside this control and forwards each
 * property and method to it unchanged. The constructor wires events in a fixed order: it creates
 * the window, then the sink, finds the connection point for the __Grid interface GUID, and advises
 * the sink there. The grid then calls into AxGridEventMulticaster, which calls the internal
 * RaiseOn methods, and those fire the public events. The cookie from Advise is kept so that
 * Dispose can unadvise the same sink. Colour properties convert between Color and the grid's
 * unsigned OLE values. Omitted optional object arguments become Type.Missing.
 */
namespace AxFlexCell
{
  /// <summary>
  /// The control that forms place. It hosts the grid's own window, filling its client area, hands
  /// each member on to the grid and raises the grid's events as .NET events through an
  /// AxGridEventMulticaster advised on the grid's __Grid connection point.
  /// </summary>
  [System.ComponentModel.DesignTimeVisible(true)]
  public class AxGrid : System.Windows.Forms.Control, System.ComponentModel.ISupportInitialize
  {
    /// <summary>
    /// Created in the constructor and never replaced. Every forwarding member reads it. The same
    /// object is also cast to Control and to UCOMIConnectionPointContainer, so it must support
    /// both, or the constructor throws InvalidCastException.
    /// </summary>
    private FlexCell._Grid ocx;
    /// <summary>
    /// The sink passed to Advise. It keeps a reference to this control so it can call the RaiseOn
    /// methods.
    /// </summary>
    private AxGridEventMulticaster eventMulticaster;
    /// <summary>
    /// Set by FindConnectionPoint and cleared after Unadvise. Dispose uses null to mean there is
    /// nothing left to unadvise.
    /// </summary>
    private System.Runtime.InteropServices.UCOMIConnectionPoint connectionPoint;
    /// <summary>
    /// Returned by Advise. It identifies this sink's registration, and Unadvise must receive the
    /// same value.
    /// </summary>
    private int cookie;
    /// <summary>
    /// Only held here. No shown code passes it to the grid, so state that designers set does not
    /// reach the grid through this field.
    /// </summary>
    private System.Windows.Forms.AxHost.State ocxState;

    public AxGrid()
    {
      // An empty server name creates the object on the local machine. If the class cannot be
      // created, the call throws and the rest of the constructor does not run.
      this.ocx = (FlexCell._Grid)Microsoft.VisualBasic.Interaction.CreateObject("FlexCell.Grid", "");
      System.Windows.Forms.Control window = (System.Windows.Forms.Control)this.ocx;
      // Fill docking makes the grid window follow this control's client area whenever the control
      // is resized.
      window.Dock = System.Windows.Forms.DockStyle.Fill;
      this.Controls.Add(window);
      // The sink must exist before Advise, because Advise registers this instance.
      this.eventMulticaster = new AxGridEventMulticaster(this);
      // The GUID of the __Grid event interface selects which connection point FindConnectionPoint
      // returns.
      System.Guid guid = typeof(FlexCell.__Grid).GUID;
      ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)this.ocx).FindConnectionPoint(ref guid, out this.connectionPoint);
      // From here on, grid events reach the multicaster until Unadvise is called with the stored
      // cookie.
      this.connectionPoint.Advise(this.eventMulticaster, out this.cookie);
    }

    /// <summary>
    /// The designers set the persisted state from the form's resources; the grid keeps its own.
    /// </summary>
    public System.Windows.Forms.AxHost.State OcxState
    {
      get { return this.ocxState; }
      set { this.ocxState = value; }
    }

    /// <summary>
    /// Designer code calls this and EndInit around its property sets. Both are empty, so nothing is
    /// deferred and each set goes to the grid at once.
    /// </summary>
    public virtual void BeginInit()
    {
    }

    public virtual void EndInit()
    {
    }

    protected override void Dispose(bool disposing)
    {
      // The sink is unadvised only on the disposing path and only once. Clearing the field makes a
      // second Dispose skip this block.
      if (disposing && this.connectionPoint != null)
      {
        this.connectionPoint.Unadvise(this.cookie);
        this.connectionPoint = null;
      }
      // Control.Dispose also disposes child controls, which includes the grid window added in the
      // constructor.
      base.Dispose(disposing);
    }

    /// <summary>
    /// Passed straight through with no range check here, so any limit on the row count is enforced
    /// by the grid.
    /// </summary>
    public virtual int Rows
    {
      get { return this.ocx.Rows; }
      set { this.ocx.Rows = value; }
    }

    public virtual int Cols
    {
      get { return this.ocx.Cols; }
      set { this.ocx.Cols = value; }
    }

    public virtual bool AutoRedraw
    {
      get { return this.ocx.AutoRedraw; }
      set { this.ocx.AutoRedraw = value; }
    }

    public virtual bool AllowUserResizing
    {
      get { return this.ocx.AllowUserResizing; }
      set { this.ocx.AllowUserResizing = value; }
    }

    public virtual bool AllowUserSort
    {
      get { return this.ocx.AllowUserSort; }
      set { this.ocx.AllowUserSort = value; }
    }

    public virtual FlexCell.AppearanceConstants Appearance
    {
      get { return this.ocx.Appearance; }
      set { this.ocx.Appearance = value; }
    }

    public virtual FlexCell.AppearanceConstants ScrollBarStyle
    {
      get { return this.ocx.ScrollBarStyle; }
      set { this.ocx.ScrollBarStyle = value; }
    }

    public virtual FlexCell.AppearanceConstants FixedRowColStyle
    {
      get { return this.ocx.FixedRowColStyle; }
      set { this.ocx.FixedRowColStyle = value; }
    }

    /// <summary>
    /// ToOle packs red, green and blue into the low three bytes with red lowest, and drops alpha.
    /// Color.Red becomes 0x0000FF, which is 255, and is stored as uint 255. The getter reverses
    /// this with FromOle.
    /// </summary>
    public virtual System.Drawing.Color BackColor1
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColor1); }
      set { this.ocx.BackColor1 = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color BackColor2
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColor2); }
      set { this.ocx.BackColor2 = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color BackColorBkg
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColorBkg); }
      set { this.ocx.BackColorBkg = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color BackColorFixed
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColorFixed); }
      set { this.ocx.BackColorFixed = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color BackColorFixedSel
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColorFixedSel); }
      set { this.ocx.BackColorFixedSel = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color BackColorScrollBar
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.BackColorScrollBar); }
      set { this.ocx.BackColorScrollBar = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color CellBorderColor
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.CellBorderColor); }
      set { this.ocx.CellBorderColor = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual System.Drawing.Color GridColor
    {
      get { return System.Drawing.ColorTranslator.FromOle((int)this.ocx.GridColor); }
      set { this.ocx.GridColor = (uint)System.Drawing.ColorTranslator.ToOle(value); }
    }

    public virtual bool DisplayFocusRect
    {
      get { return this.ocx.DisplayFocusRect; }
      set { this.ocx.DisplayFocusRect = value; }
    }

    public virtual bool DisplayRowIndex
    {
      get { return this.ocx.DisplayRowIndex; }
      set { this.ocx.DisplayRowIndex = value; }
    }

    public virtual bool ReadOnly
    {
      get { return this.ocx.ReadOnly; }
      set { this.ocx.ReadOnly = value; }
    }

    public virtual FlexCell.FocusrectConstants ReadOnlyFocusRect
    {
      get { return this.ocx.ReadOnlyFocusRect; }
      set { this.ocx.ReadOnlyFocusRect = value; }
    }

    public virtual FlexCell.ScrollBarsConstants ScrollBars
    {
      get { return this.ocx.ScrollBars; }
      set { this.ocx.ScrollBars = value; }
    }

    public virtual FlexCell.SelectionModeContrants SelectionMode
    {
      get { return this.ocx.SelectionMode; }
      set { this.ocx.SelectionMode = value; }
    }

    /// <summary>
    /// Returns whatever object the grid hands back. This property has no setter.
    /// </summary>
    public virtual FlexCell.Cell ActiveCell
    {
      get { return this.ocx.ActiveCell; }
    }

    public virtual FlexCell.Selection Selection
    {
      get { return this.ocx.Selection; }
    }

    public virtual FlexCell.Images Images
    {
      get { return this.ocx.Images; }
    }

    public virtual FlexCell.PageSetup PageSetup
    {
      get { return this.ocx.PageSetup; }
    }

    public virtual stdole.StdFont DefaultFont
    {
      get { return this.ocx.DefaultFont; }
    }

    /// <summary>
    /// Row and column are passed unchanged to the grid. The forms shown use row 0 for header text.
    /// </summary>
    public virtual FlexCell.Cell Cell(int row, int col)
    {
      return this.ocx.Cell(row, col);
    }

    public virtual FlexCell.Chart Chart(int row, int col)
    {
      return this.ocx.Chart(row, col);
    }

    public virtual FlexCell.Column Column(int col)
    {
      return this.ocx.Column(col);
    }

    public virtual FlexCell.ComboBox ComboBox(int col)
    {
      return this.ocx.ComboBox(col);
    }

    public virtual FlexCell.Range Range(int firstRow, int firstCol, int lastRow, int lastCol)
    {
      return this.ocx.Range(firstRow, firstCol, lastRow, lastCol);
    }

    public virtual void AboutBox()
    {
      this.ocx.AboutBox();
    }

    public virtual void AddChart(int row, int col)
    {
      this.ocx.AddChart(row, col);
    }

    /// <summary>
    /// drawCell defaults to true, so callers that omit it get the same argument as passing true.
    /// </summary>
    public virtual void AddItem(string text, bool drawCell = true)
    {
      this.ocx.AddItem(text, drawCell);
    }

    public virtual void DirectPrint(object pageNo = null)
    {
      // A null argument is replaced by Type.Missing so that COM sees the optional argument as
      // omitted. For example, DirectPrint() sends Missing, while DirectPrint(2) sends the boxed 2.
      this.ocx.DirectPrint(pageNo ?? System.Type.Missing);
    }

    /// <summary>
    /// The empty default filename is passed on as is. The boolean result comes from the grid.
    /// </summary>
    public virtual bool ExportToHTML(string filename = "")
    {
      return this.ocx.ExportToHTML(filename);
    }

    public virtual bool ExportToXML(string filename = "")
    {
      return this.ocx.ExportToXML(filename);
    }

    public virtual bool ExportToExcel(string filename = "", bool exportFixedRow = false, bool exportFixedCol = false)
    {
      return this.ocx.ExportToExcel(filename, exportFixedRow, exportFixedCol);
    }

    public virtual bool LoadFromXML(string strFileName = "")
    {
      return this.ocx.LoadFromXML(strFileName);
    }

    public virtual bool NewFile()
    {
      return this.ocx.NewFile();
    }

    public virtual bool OpenFile(string strFileName = "")
    {
      return this.ocx.OpenFile(strFileName);
    }

    public virtual void PrintPreview(object zoom = null)
    {
      // Works like DirectPrint: PrintPreview(75) sends 75, and PrintPreview() sends Type.Missing.
      this.ocx.PrintPreview(zoom ?? System.Type.Missing);
    }

    /// <summary>
    /// Distinct from the inherited Control.Refresh. This method calls Refresh on the grid object.
    /// </summary>
    public virtual void CtlRefresh()
    {
      this.ocx.Refresh();
    }

    public virtual bool SaveFile(string strFileName = "")
    {
      return this.ocx.SaveFile(strFileName);
    }

    /// <summary>
    /// The height parameter is a short, so it must fit in -32768 to 32767. Callers shown pass 50
    /// and 160.
    /// </summary>
    public virtual void set_RowHeight(int row, short pVal)
    {
      this.ocx.set_RowHeight(row, pVal);
    }

    /// <summary>
    /// Each public event is fired only by its matching RaiseOn method. The grid's events do not go
    /// through the inherited Control events.
    /// </summary>
    public event __Grid_RowHeightChangeEventHandler RowHeightChange;

    public event __Grid_ColWidthChangeEventHandler ColWidthChange;

    public event System.EventHandler Scroll;

    public event __Grid_RowColChangeEventHandler RowColChange;

    /// <summary>
    /// The Event suffix keeps this separate from the inherited Control.MouseUp. The same applies to
    /// the other mouse, key and click events below.
    /// </summary>
    public event __Grid_MouseUpEventHandler MouseUpEvent;

    public event __Grid_MouseMoveEventHandler MouseMoveEvent;

    public event __Grid_MouseDownEventHandler MouseDownEvent;

    public event __Grid_MaskErrorEventHandler MaskError;

    public event __Grid_LeaveRowEventHandler LeaveRow;

    public event __Grid_LeaveCellEventHandler LeaveCell;

    public event __Grid_KeyUpEventHandler KeyUpEvent;

    public event __Grid_KeyPressEventHandler KeyPressEvent;

    public event __Grid_KeyDownEventHandler KeyDownEvent;

    public event __Grid_SetCellTextEventHandler SetCellText;

    public event __Grid_GetCellTextEventHandler GetCellText;

    public event __Grid_EnterRowEventHandler EnterRow;

    public event __Grid_EditRowEventHandler EditRow;

    public event System.EventHandler DblClick;

    public event __Grid_ComboDropDownEventHandler ComboDropDown;

    public event __Grid_ComboClickEventHandler ComboClick;

    public event System.EventHandler ClickEvent;

    public event __Grid_CellChangeEventHandler CellChange;

    public event __Grid_ButtonClickEventHandler ButtonClick;

    public event __Grid_BeforeUserSortEventHandler BeforeUserSort;

    public event __Grid_AfterUserSortEventHandler AfterUserSort;

    /// <summary>
    /// The multicaster calls this when the grid fires the event. With no handler attached, the call
    /// does nothing. The sender and argument object are passed on unchanged.
    /// </summary>
    internal void RaiseOnRowHeightChange(object sender, __Grid_RowHeightChangeEvent e)
    {
      if (this.RowHeightChange != null)
        this.RowHeightChange(sender, e);
    }

    internal void RaiseOnColWidthChange(object sender, __Grid_ColWidthChangeEvent e)
    {
      if (this.ColWidthChange != null)
        this.ColWidthChange(sender, e);
    }

    /// <summary>
    /// Scroll carries no event data, so it uses plain EventArgs.
    /// </summary>
    internal void RaiseOnScroll(object sender, System.EventArgs e)
    {
      if (this.Scroll != null)
        this.Scroll(sender, e);
    }

    internal void RaiseOnRowColChange(object sender, __Grid_RowColChangeEvent e)
    {
      if (this.RowColChange != null)
        this.RowColChange(sender, e);
    }

    internal void RaiseOnMouseUpEvent(object sender, __Grid_MouseUpEvent e)
    {
      if (this.MouseUpEvent != null)
        this.MouseUpEvent(sender, e);
    }

    internal void RaiseOnMouseMoveEvent(object sender, __Grid_MouseMoveEvent e)
    {
      if (this.MouseMoveEvent != null)
        this.MouseMoveEvent(sender, e);
    }

    internal void RaiseOnMouseDownEvent(object sender, __Grid_MouseDownEvent e)
    {
      if (this.MouseDownEvent != null)
        this.MouseDownEvent(sender, e);
    }

    internal void RaiseOnMaskError(object sender, __Grid_MaskErrorEvent e)
    {
      if (this.MaskError != null)
        this.MaskError(sender, e);
    }

    internal void RaiseOnLeaveRow(object sender, __Grid_LeaveRowEvent e)
    {
      if (this.LeaveRow != null)
        this.LeaveRow(sender, e);
    }

    internal void RaiseOnLeaveCell(object sender, __Grid_LeaveCellEvent e)
    {
      if (this.LeaveCell != null)
        this.LeaveCell(sender, e);
    }

    internal void RaiseOnKeyUpEvent(object sender, __Grid_KeyUpEvent e)
    {
      if (this.KeyUpEvent != null)
        this.KeyUpEvent(sender, e);
    }

    internal void RaiseOnKeyPressEvent(object sender, __Grid_KeyPressEvent e)
    {
      if (this.KeyPressEvent != null)
        this.KeyPressEvent(sender, e);
    }

    internal void RaiseOnKeyDownEvent(object sender, __Grid_KeyDownEvent e)
    {
      if (this.KeyDownEvent != null)
        this.KeyDownEvent(sender, e);
    }

    /// <summary>
    /// Handlers receive the multicaster's own argument object, so any field a handler sets is
    /// written into that object.
    /// </summary>
    internal void RaiseOnSetCellText(object sender, __Grid_SetCellTextEvent e)
    {
      if (this.SetCellText != null)
        this.SetCellText(sender, e);
    }

    /// <summary>
    /// Handlers may write to fields on e. The price list form sets text and changed here to supply
    /// a computed cell value.
    /// </summary>
    internal void RaiseOnGetCellText(object sender, __Grid_GetCellTextEvent e)
    {
      if (this.GetCellText != null)
        this.GetCellText(sender, e);
    }

    internal void RaiseOnEnterRow(object sender, __Grid_EnterRowEvent e)
    {
      if (this.EnterRow != null)
        this.EnterRow(sender, e);
    }

    internal void RaiseOnEditRow(object sender, __Grid_EditRowEvent e)
    {
      if (this.EditRow != null)
        this.EditRow(sender, e);
    }

    /// <summary>
    /// Like Scroll, a double click carries no event data.
    /// </summary>
    internal void RaiseOnDblClick(object sender, System.EventArgs e)
    {
      if (this.DblClick != null)
        this.DblClick(sender, e);
    }

    internal void RaiseOnComboDropDown(object sender, __Grid_ComboDropDownEvent e)
    {
      if (this.ComboDropDown != null)
        this.ComboDropDown(sender, e);
    }

    internal void RaiseOnComboClick(object sender, __Grid_ComboClickEvent e)
    {
      if (this.ComboClick != null)
        this.ComboClick(sender, e);
    }

    internal void RaiseOnClickEvent(object sender, System.EventArgs e)
    {
      if (this.ClickEvent != null)
        this.ClickEvent(sender, e);
    }

    internal void RaiseOnCellChange(object sender, __Grid_CellChangeEvent e)
    {
      if (this.CellChange != null)
        this.CellChange(sender, e);
    }

    internal void RaiseOnButtonClick(object sender, __Grid_ButtonClickEvent e)
    {
      if (this.ButtonClick != null)
        this.ButtonClick(sender, e);
    }

    /// <summary>
    /// The argument object reaches handlers before the grid sorts, and handlers receive it by
    /// reference.
    /// </summary>
    internal void RaiseOnBeforeUserSort(object sender, __Grid_BeforeUserSortEvent e)
    {
      if (this.BeforeUserSort != null)
        this.BeforeUserSort(sender, e);
    }

    /// <summary>
    /// Called after the grid's user sort. Any row-based values a handler computed before the sort
    /// may now refer to different rows.
    /// </summary>
    internal void RaiseOnAfterUserSort(object sender, __Grid_AfterUserSortEvent e)
    {
      if (this.AfterUserSort != null)
        this.AfterUserSort(sender, e);
    }
  }
}
