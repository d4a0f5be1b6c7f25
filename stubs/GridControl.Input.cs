// Plain stand-in for the grid control: the user's clicks, keys and edits.
namespace FlexCellStub
{
    using System;
    using System.Drawing;
    using System.Globalization;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;
    using FlexCell;

    public partial class GridControl
    {
        private CellEditor editor;
        private ListBox comboList;
        private MonthCalendar calendar;
        private bool editing, selecting, clickPending, clickedActive;
        private int editedRow = -1, dropRow, dropCol, clickRow, clickCol;

        /// <summary>The text box placed over the active cell while it is edited.</summary>
        private class CellEditor : TextBox
        {
            protected override bool IsInputKey(Keys keyData) { return IsGridKey(keyData) || base.IsInputKey(keyData); }
        }

        private void InitInput()
        {
            editor = new CellEditor { Visible = false, BorderStyle = BorderStyle.None };
            editor.KeyDown += (s, e) => OnKeyDown(e);
            editor.KeyPress += (s, e) => OnKeyPress(e);
            editor.KeyUp += (s, e) => OnKeyUp(e);
            comboList = new ListBox { Visible = false, IntegralHeight = false };
            comboList.MouseClick += (s, e) => { if (comboList.SelectedIndex >= 0) PickItem(comboList.SelectedIndex); };
            comboList.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter && comboList.SelectedIndex >= 0) PickItem(comboList.SelectedIndex);
                else if (e.KeyCode == Keys.Escape) CloseDropDown();
            };
            calendar = new MonthCalendar { Visible = false, MaxSelectionCount = 1 };
            calendar.DateSelected += (s, e) => PickDate(e.Start);
            calendar.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter) PickDate(calendar.SelectionStart);
                else if (e.KeyCode == Keys.Escape) CloseDropDown();
            };
            Controls.Add(editor);
            Controls.Add(comboList);
            Controls.Add(calendar);
            // A scroll bar moves the cells away from the editor and the lists.
            hScroll.Scroll += (s, e) => { Commit(); CloseDropDown(); };
            vScroll.Scroll += (s, e) => { Commit(); CloseDropDown(); };
        }

        internal void MoveTo(int row, int col)
        {
            if (row != activeRow) editedRow = -1;
            activeRow = row; activeCol = col;
            selection = SelectionFor(row, col, row, col);
            Changed();
        }

        internal void Select(Block block)
        {
            selection = block;
            activeRow = block.Row1; activeCol = block.Col1;
            Changed();
        }

        /// <summary>The block the selection covers from one cell to another, as SelectionMode says.</summary>
        private Block SelectionFor(int row1, int col1, int row2, int col2)
        {
            switch (SelectionMode)
            {
                case SelectionModeContrants.cellSelectionByRow: return new Block(row1, 1, row2, cols.Count - 1);
                case SelectionModeContrants.cellSelectionByColumn: return new Block(1, col1, rows.Count - 1, col2);
                case SelectionModeContrants.cellSelectionNone: return new Block(row2, col2, row2, col2);
                default: return new Block(row1, col1, row2, col2);
            }
        }

        /// <summary>
        /// Moves the active cell as the user does: ends the edit, fires LeaveCell (which may cancel
        /// or redirect the move), then RowColChange and, for a new row, EnterRow. False when cancelled.
        /// </summary>
        private bool MoveActive(int row, int col)
        {
            Commit();
            if (row == activeRow && col == activeCol) return true;
            int newRow = row, newCol = col;
            bool cancel = false;
            foreach (__Grid sink in Sinks.ToArray()) sink.LeaveCell(activeRow, activeCol, ref newRow, ref newCol, ref cancel);
            Refocus();
            if (cancel || newRow < 1 || newRow >= rows.Count || newCol < 1 || newCol >= cols.Count)
            {
                Changed();
                return false;
            }
            bool rowChanged = newRow != activeRow;
            MoveTo(newRow, newCol);
            EnsureVisible(newRow, newCol);
            Fire(s => s.RowColChange(newRow, newCol));
            if (rowChanged) Fire(s => s.EnterRow(newRow));
            return true;
        }

        /// <summary>Moves the active cell to the next shown cell in a direction, past merged blocks.</summary>
        private void MoveBy(int dRow, int dCol)
        {
            Commit();
            Block b = MergeAt(activeRow, activeCol) ?? new Block(activeRow, activeCol, activeRow, activeCol);
            int row = dRow > 0 ? b.Row2 : dRow < 0 ? b.Row1 : activeRow, col = dCol > 0 ? b.Col2 : dCol < 0 ? b.Col1 : activeCol;
            do { row += dRow; col += dCol; }
            while (row >= 1 && row < rows.Count && col >= 1 && col < cols.Count && (rows[row].Height <= 0 || cols[col].Width <= 0));
            if (row < 1 || row >= rows.Count || col < 1 || col >= cols.Count) return;
            Block? m = MergeAt(row, col);
            if (m.HasValue) { row = m.Value.Row1; col = m.Value.Col1; }
            MoveActive(row, col);
        }

        /// <summary>Takes the keyboard back when a handler's message box or dialog has closed.</summary>
        private void Refocus()
        {
            if (ContainsFocus || Form.ActiveForm != null && Form.ActiveForm != FindForm()) return;
            if (editing) editor.Focus(); else Focus();
        }

        private bool Editable(int row, int col)
        {
            return !ReadOnly && !cols[col].Locked && !rows[row].Cells[col].Locked;
        }

        /// <summary>Text and unlocked combo cells take typing.</summary>
        private bool Typeable(int row, int col)
        {
            TypeConstants type = TypeOf(row, col);
            return Editable(row, col) && (type == TypeConstants.cellTextBox || type == TypeConstants.cellComboBox && !cols[ListColumn(row, col)].ComboLocked);
        }

        /// <summary>EditRow fires on the first edit in a row, once until the row is left.</summary>
        private void EditingRow(int row)
        {
            if (editedRow == row) return;
            editedRow = row;
            Fire(s => s.EditRow(row));
        }

        private void BeginEdit(string text)
        {
            EnsureVisible(activeRow, activeCol);
            editing = true;
            EditingRow(activeRow);
            CellData cell = rows[activeRow].Cells[activeCol];
            editor.Font = (cell.Font ?? defaultFont).ToFont();
            editor.Bounds = Rectangle.Inflate(CellBounds(activeRow, activeCol), -2, -2);
            editor.Text = text;
            editor.Visible = true;
            editor.BringToFront();
            editor.Focus();
            editor.SelectionStart = text.Length;
        }

        /// <summary>Ends the edit: SetCellText may cancel it; CellChange follows when the text changed.</summary>
        private void Commit()
        {
            if (!editing) return;
            string text = editor.Text;
            EndEdit();
            bool cancel = false;
            foreach (__Grid sink in Sinks.ToArray()) sink.SetCellText(activeRow, activeCol, text, ref cancel);
            if (!cancel) SetUserText(activeRow, activeCol, text);
        }

        private void EndEdit()
        {
            editing = false;
            bool focused = editor.Focused;
            editor.Visible = false;
            if (focused) Focus();
            Changed();
        }

        private void SetUserText(int row, int col, string text)
        {
            string old = rows[row].Cells[col].Text;
            rows[row].Cells[col].Text = text;
            Changed();
            if (old != text) Fire(s => s.CellChange(row, col));
        }

        /// <summary>
        /// A keystroke for the active cell: starts the editor or changes its text, unless the
        /// column's Mask or MaxLength refuses it (MaskError).
        /// </summary>
        private void Type(char ch)
        {
            string text = editing ? editor.Text : "";
            int start = editing ? editor.SelectionStart : 0, length = editing ? editor.SelectionLength : 0;
            if (ch == '\b')
            {
                if (!editing) return;
                if (length == 0 && start > 0) { start--; length = 1; }
                editor.Text = text.Remove(start, length);
                editor.SelectionStart = start;
                return;
            }
            ColumnData column = cols[activeCol];
            ch = Masked(column.Mask, ch);
            string next = ch == '\0' ? null : text.Remove(start, length).Insert(start, ch.ToString());
            if (next == null || column.Mask == MaskConstants.cellValue && !IsValue(next, column.DecimalLength)
                || column.MaxLength > 0 && next.Length > column.MaxLength)
            {
                int row = activeRow, col = activeCol;
                Fire(s => s.MaskError(row, col));
                Refocus();
                return;
            }
            if (!editing) { BeginEdit(next); return; }
            editor.Text = next;
            editor.SelectionStart = start + 1;
        }

        /// <summary>The keystroke as a mask takes it (cellUpper and cellLower convert letters), or '\0' when refused.</summary>
        private static char Masked(MaskConstants mask, char ch)
        {
            switch (mask)
            {
                case MaskConstants.cellNumeric: return char.IsDigit(ch) ? ch : '\0';
                case MaskConstants.cellLetter: return char.IsLetterOrDigit(ch) ? ch : '\0';
                case MaskConstants.cellUpper: return char.IsLetter(ch) ? char.ToUpper(ch) : '\0';
                case MaskConstants.cellLower: return char.IsLetter(ch) ? char.ToLower(ch) : '\0';
                default: return ch;
            }
        }

        /// <summary>A number being typed: an optional leading minus, digits, and at most decimals digits after the point (-1: any).</summary>
        private static bool IsValue(string text, int decimals)
        {
            string fraction = decimals == 0 ? "" : decimals < 0 ? @"(\.\d*)?" : @"(\.\d{0," + decimals + "})?";
            return Regex.IsMatch(text, @"^-?\d*" + fraction + "$");
        }

        /// <summary>The combo list a cell uses: ComboBox(0) for a cell typed on its own, else its column's.</summary>
        private int ListColumn(int row, int col)
        {
            return rows[row].Cells[col].CellType == TypeConstants.cellComboBox ? 0 : col;
        }

        /// <summary>Drops a combo cell's list (ComboDropDown first) or a calendar cell's date picker below the cell.</summary>
        private void DropDown(int row, int col)
        {
            CloseDropDown();
            dropRow = row; dropCol = col;
            Control popup;
            if (TypeOf(row, col) == TypeConstants.cellCalendar)
            {
                DateTime date;
                calendar.SetDate(TryDate(rows[row].Cells[col].Text, cols[col].FormatString, out date) ? date : DateTime.Today);
                popup = calendar;
            }
            else
            {
                int listCol = ListColumn(row, col);
                if (listCol == 0) cols[0].ComboList.Clear();
                Fire(s => s.ComboDropDown(row, col));
                ColumnData list = cols[listCol];
                if (list.ComboList.Count == 0) return;
                comboList.Font = list.ComboFont.ToFont();
                comboList.Items.Clear();
                comboList.Items.AddRange(list.ComboList.ToArray());
                comboList.SelectedIndex = list.ComboList.IndexOf(rows[row].Cells[col].Text);
                comboList.Size = new Size(CellBounds(row, col).Width, Math.Min(list.ComboList.Count, 8) * comboList.ItemHeight + 4);
                popup = comboList;
            }
            Rectangle cell = CellBounds(row, col);
            int y = cell.Bottom + popup.Height <= CellArea.Bottom ? cell.Bottom : Math.Max(0, cell.Top - popup.Height);
            popup.Location = new Point(Math.Max(0, Math.Min(cell.Left, CellArea.Right - popup.Width)), y);
            popup.Visible = true;
            popup.BringToFront();
            popup.Focus();
        }

        private void CloseDropDown()
        {
            if (!comboList.Visible && !calendar.Visible) return;
            bool focused = comboList.Focused || calendar.ContainsFocus;
            comboList.Visible = calendar.Visible = false;
            if (focused) Focus();
        }

        /// <summary>A pick from the list sets the text, then fires ComboClick and, when the text changed, CellChange.</summary>
        private void PickItem(int index)
        {
            string text = (string)comboList.Items[index];
            int row = dropRow, col = dropCol;
            CloseDropDown();
            EditingRow(row);
            string old = rows[row].Cells[col].Text;
            rows[row].Cells[col].Text = text;
            Changed();
            Fire(s => s.ComboClick((short)index));
            if (old != text) Fire(s => s.CellChange(row, col));
        }

        /// <summary>A picked date is written in the column's FormatString, or as a short date when it has none.</summary>
        private void PickDate(DateTime date)
        {
            CloseDropDown();
            EditingRow(dropRow);
            string format = DateFormat(cols[dropCol].FormatString);
            SetUserText(dropRow, dropCol, format.Length == 0 ? date.ToShortDateString() : date.ToString(format, CultureInfo.InvariantCulture));
        }

        /// <summary>
        /// A column's FormatString as the demos mean it: lower-case m is the month (mm-dd-yyyy is
        /// month-day-year); Y and D are read as y and d.
        /// </summary>
        private static string DateFormat(string formatString)
        {
            return formatString.Replace('m', 'M').Replace('Y', 'y').Replace('D', 'd');
        }

        private static bool TryDate(string text, string formatString, out DateTime date)
        {
            string format = DateFormat(formatString);
            return format.Length > 0 && DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, out date)
                || DateTime.TryParse(text, out date);
        }

        /// <summary>A header click: BeforeUserSort, a sort by the column's indicator, which then flips, and AfterUserSort.</summary>
        private void UserSort(int col)
        {
            Commit();
            Fire(s => s.BeforeUserSort(col));
            SortIndicatorConstants indicator = cols[col].UserSortIndicator;
            SortRows(col, indicator != SortIndicatorConstants.cellSortIndicatorDescending);
            if (indicator == SortIndicatorConstants.cellSortIndicatorAscending) cols[col].UserSortIndicator = SortIndicatorConstants.cellSortIndicatorDescending;
            else if (indicator == SortIndicatorConstants.cellSortIndicatorDescending) cols[col].UserSortIndicator = SortIndicatorConstants.cellSortIndicatorAscending;
            Changed();
            Fire(s => s.AfterUserSort(col));
        }

        // The control's own Windows Forms events

        protected override bool IsInputKey(Keys keyData) { return IsGridKey(keyData) || base.IsInputKey(keyData); }

        /// <summary>The keys that move the active cell or end an edit, which the grid and its editor take as input.</summary>
        private static bool IsGridKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Tab: case Keys.Enter: case Keys.Escape: case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: return true;
            }
            return false;
        }

        private static short ShiftState(Keys modifiers)
        {
            return (short)(((modifiers & Keys.Shift) != 0 ? 1 : 0) | ((modifiers & Keys.Control) != 0 ? 2 : 0) | ((modifiers & Keys.Alt) != 0 ? 4 : 0));
        }

        /// <summary>Fires MouseDown, MouseMove or MouseUp with VB-style arguments: button 1/2/4, shift 1/2/4, pixels.</summary>
        private void FireMouse(int which, MouseEventArgs e)
        {
            foreach (__Grid sink in Sinks.ToArray())
            {
                short button = (short)((e.Button & MouseButtons.Left) != 0 ? 1 : (e.Button & MouseButtons.Right) != 0 ? 2 : (e.Button & MouseButtons.Middle) != 0 ? 4 : 0);
                short shift = ShiftState(ModifierKeys);
                float x = e.X, y = e.Y;
                if (which == 0) sink.MouseDown(ref button, ref shift, ref x, ref y);
                else if (which == 1) sink.MouseMove(ref button, ref shift, ref x, ref y);
                else sink.MouseUp(ref button, ref shift, ref x, ref y);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            FireMouse(0, e);
            CloseDropDown();
            Focus();
            int row, col;
            if (e.Button != MouseButtons.Left || !HitTest(e.Location, out row, out col)) return;
            if (row == 0)
            {
                if (col > 0 && AllowUserSort && e.Clicks == 1) UserSort(col);
                return;
            }
            if (col == 0) return;
            clickedActive = row == activeRow && col == activeCol;
            if (!MoveActive(row, col)) return;
            selecting = true;
            clickPending = e.Clicks == 1;
            clickRow = row; clickCol = col;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            FireMouse(1, e);
            int row, col;
            if (!selecting || (e.Button & MouseButtons.Left) == 0 || !HitTest(e.Location, out row, out col) || row < 1 || col < 1) return;
            Block block = SelectionFor(activeRow, activeCol, row, col);
            if (block.Row1 == selection.Row1 && block.Row2 == selection.Row2 && block.Col1 == selection.Col1 && block.Col2 == selection.Col2) return;
            selection = block;
            Changed();
        }

        /// <summary>Click, then what the clicked cell does: a button fires ButtonClick, a check box toggles, a list drops.</summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            FireMouse(2, e);
            selecting = false;
            if (!clickPending) return;
            clickPending = false;
            Fire(s => s.Click());
            int row = clickRow, col = clickCol;
            if (row != activeRow || col != activeCol || !Valid(row, col)) return;
            switch (TypeOf(row, col))
            {
                case TypeConstants.cellButton:
                    Fire(s => s.ButtonClick(row, col));
                    Refocus();
                    break;
                case TypeConstants.cellCheckBox:
                    if (!Editable(row, col)) break;
                    EditingRow(row);
                    string text = rows[row].Cells[col].Text;
                    SetUserText(row, col, IsChecked(text) ? "0" : "1");
                    break;
                case TypeConstants.cellComboBox:
                case TypeConstants.cellCalendar:
                    Rectangle bounds = CellBounds(row, col);
                    if (Editable(row, col) && (clickedActive || e.X >= bounds.Right - 17)) DropDown(row, col);
                    break;
            }
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            int row, col;
            if (e.Button != MouseButtons.Left || !HitTest(e.Location, out row, out col) || row != activeRow || col != activeCol) return;
            Fire(s => s.DblClick());
            if (!editing && Typeable(row, col)) BeginEdit(rows[row].Cells[col].Text);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            Commit();
            CloseDropDown();
            ScrollTo(topRow - e.Delta / 120 * 3, leftCol);
        }

        /// <summary>Enter and the arrows move the active cell, Tab moves across; Escape abandons the edit.</summary>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            short keyCode = (short)e.KeyCode, shift = ShiftState(e.Modifiers);
            foreach (__Grid sink in Sinks.ToArray()) sink.KeyDown(ref keyCode, shift);
            switch (keyCode == 0 ? Keys.None : e.KeyCode)
            {
                case Keys.Escape: if (editing) EndEdit(); CloseDropDown(); break;
                case Keys.Enter: MoveBy(1, 0); break;
                case Keys.Tab: MoveBy(0, e.Shift ? -1 : 1); break;
                case Keys.Up: MoveBy(-1, 0); break;
                case Keys.Down: MoveBy(1, 0); break;
                case Keys.Left: MoveBy(0, -1); break;
                case Keys.Right: MoveBy(0, 1); break;
                default: return;
            }
            e.Handled = e.SuppressKeyPress = true;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            short keyAscii = (short)e.KeyChar;
            foreach (__Grid sink in Sinks.ToArray()) sink.KeyPress(ref keyAscii);
            e.Handled = true;
            char ch = (char)keyAscii;
            if (ch == '\b' || ch >= ' ' && (editing || Valid(activeRow, activeCol) && activeRow > 0 && activeCol > 0 && Typeable(activeRow, activeCol))) Type(ch);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            short keyCode = (short)e.KeyCode, shift = ShiftState(e.Modifiers);
            foreach (__Grid sink in Sinks.ToArray()) sink.KeyUp(ref keyCode, ref shift);
        }

        /// <summary>Focus leaving the grid (not to its editor or lists) ends the edit.</summary>
        protected override void OnLeave(EventArgs e)
        {
            base.OnLeave(e);
            Commit();
            CloseDropDown();
        }
    }
}
