using System;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace FlexCell.Tests
{
    /// <summary>Drives the demo forms as a user does: handlers, menu clicks and grid events.</summary>
    internal static class UI
    {
        /// <summary>Reads a form's private field, such as its axGrid1 or a menu item.</summary>
        public static T Field<T>(object owner, string name)
        {
            return (T)owner.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(owner);
        }

        public static void Click(object form, string menuItem) { Field<MenuItem>(form, menuItem).PerformClick(); }

        /// <summary>Presses a key on the form as its window gets it, so that menu shortcuts apply.</summary>
        public static void Press(Form form, Keys keys)
        {
            Message msg = Message.Create(form.Handle, 0x100, (IntPtr)(int)keys, IntPtr.Zero);
            typeof(Form).GetMethod("ProcessCmdKey", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { msg, keys });
        }

        /// <summary>Shows the form, as Show() does, so that its Load handler runs.</summary>
        public static T Open<T>() where T : Form, new()
        {
            T form = new T();
            form.Show();
            Application.DoEvents();
            return form;
        }

        /// <summary>The __Grid sink that AxGrid advised: a call on it is what the control makes on a user's action.</summary>
        public static __Grid Sink(AxFlexCell.AxGrid grid)
        {
            return Field<__Grid>(grid, "eventMulticaster");
        }

        /// <summary>
        /// Calls the grid window's own handler (OnMouseDown, OnKeyPress, ...), as Windows Forms does
        /// on the user's action.
        /// </summary>
        public static void Raise(AxFlexCell.AxGrid grid, string handler, EventArgs e)
        {
            Control window = grid.Controls[0];
            window.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { e.GetType() }, null).Invoke(window, new object[] { e });
            Application.DoEvents();
        }

        /// <summary>A left click near the left edge of a cell of the unscrolled grid.</summary>
        public static void ClickCell(AxFlexCell.AxGrid grid, int row, int col)
        {
            _Grid ocx = Field<_Grid>(grid, "ocx");
            int x = 4, y = ocx.get_RowHeight(row) / 2;
            for (int c = 0; c < col; c++) x += grid.Column(c).Width;
            for (int r = 0; r < row; r++) y += ocx.get_RowHeight(r);
            MouseEventArgs e = new MouseEventArgs(MouseButtons.Left, 1, x, y, 0);
            Raise(grid, "OnMouseDown", e);
            Raise(grid, "OnMouseUp", e);
        }

        /// <summary>Types the text into the grid, then presses the given keys.</summary>
        public static void Type(AxFlexCell.AxGrid grid, string text, params Keys[] keys)
        {
            foreach (char ch in text) Raise(grid, "OnKeyPress", new KeyPressEventArgs(ch));
            foreach (Keys key in keys) Raise(grid, "OnKeyDown", new KeyEventArgs(key));
        }

        /// <summary>
        /// Runs an action while a timer closes every modal window (message box or dialog) it opens,
        /// answering with the given button; returns the texts of the windows that were closed.
        /// A given enter action gets each window first, to fill it in as the user does.
        /// </summary>
        public static System.Collections.Generic.List<string> Answering(DialogResult answer, Action action, Action<Form> enter = null)
        {
            System.Collections.Generic.List<string> seen = new System.Collections.Generic.List<string>();
            Form[] before = new Form[Application.OpenForms.Count];
            for (int i = 0; i < before.Length; i++) before[i] = Application.OpenForms[i];
            Timer timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms)
                    if (f.Modal && Array.IndexOf(before, f) < 0)
                    {
                        seen.Add(f.Text + "|" + Texts(f));
                        if (enter != null) enter(f);
                        f.DialogResult = answer;
                        f.Close();
                        break;
                    }
            };
            timer.Start();
            try { action(); }
            finally { timer.Stop(); timer.Dispose(); }
            return seen;
        }

        /// <summary>A window's texts; Mono's message box draws its message from a field of its own.</summary>
        private static string Texts(Control c)
        {
            string s = c.Text;
            foreach (FieldInfo f in c.GetType().GetFields(BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                if (f.FieldType == typeof(string)) s += " " + f.GetValue(c);
            foreach (Control child in c.Controls) s += " " + Texts(child);
            return s;
        }
    }
}
