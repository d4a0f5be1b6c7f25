/*
 * Checks that events reach handlers along the chain from the control. AxGrid's event sink copies
 * back whatever handlers write to ref arguments. The FlexCell.Grid inside AxGrid raises its events
 * through the event provider until handlers are removed or the provider is disposed. UI.Sink
 * reaches the sink so a test can raise an event as the control would.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using CSDemo;
using Xunit;

namespace FlexCell.Tests
{
    /// <summary>
    /// The chain from the control to the forms: AxGrid's multicaster and its write-back rules, and
    /// the project's __Grid_EventProvider behind FlexCell.Grid's own events.
    /// </summary>
    public class ChainTests
    {
        /// <summary>
        /// Runs the ISupportInitialize pair a designer would call, so the wrapper finishes its
        /// setup without a form.
        /// </summary>
        private static AxFlexCell.AxGrid NewGrid()
        {
            AxFlexCell.AxGrid grid = new AxFlexCell.AxGrid();
            ((System.ComponentModel.ISupportInitialize)grid).BeginInit();
            ((System.ComponentModel.ISupportInitialize)grid).EndInit();
            return grid;
        }

        /// <summary>What a form's handler writes to an event's ref arguments goes back to the control.</summary>
        [Fact]
        public void HandlersWriteBackTheRefArguments()
        {
            using (AxFlexCell.AxGrid grid = NewGrid())
            {
                grid.LeaveCell += (s, e) => { Assert.Same(grid, s); e.newRow = 5; e.newCol = 6; e.cancel = true; };
                grid.GetCellText += (s, e) => { e.text = "computed " + e.row + "," + e.col; e.changed = true; };
                grid.SetCellText += (s, e) => e.cancel = e.text == "typed";
                // With shift 1 the handler sets keyCode to 0, so key goes from 65 to 0.
                grid.KeyDownEvent += (s, e) => e.keyCode = (short)(e.shift == 1 ? 0 : 1);
                int newRow = 2, newCol = 3;
                bool cancel = false, changed = false, refused = false;
                string text = "stored";
                short key = 65;
                // Each call passes locals by ref, so the assert sees only what handlers wrote
                // back; SetCellText is refused because its text is typed.
                UI.Sink(grid).LeaveCell(1, 1, ref newRow, ref newCol, ref cancel);
                UI.Sink(grid).GetCellText(2, 3, ref text, ref changed);
                UI.Sink(grid).SetCellText(2, 3, "typed", ref refused);
                UI.Sink(grid).KeyDown(ref key, 1);
                Assert.Equal(new object[] { 5, 6, true, "computed 2,3", true, true, (short)0 },
                    new object[] { newRow, newCol, cancel, text, changed, refused, key });
            }
        }

        /// <summary>The grid inside AxGrid, as FlexCell.Grid: its events go through the project's provider.</summary>
        [Fact]
        public void GridEventsReachHandlersUntilRemoved()
        {
            using (AxFlexCell.AxGrid grid = NewGrid())
            {
                // The wrapper's first child is taken as the FlexCell.Grid it hosts.
                Grid ocx = (Grid)grid.Controls[0];
                // 200 rows put row 150 outside the view, so EnsureVisible has to scroll.
                ocx.Rows = 200;
                int scrolls = 0;
                __Grid_ScrollEventHandler handler = () => scrolls++;
                // Removing a handler that was never added must do nothing before the real add.
                ocx.Scroll -= handler;
                ocx.Scroll += handler;
                ocx.Cell(150, 1).EnsureVisible();
                ocx.Scroll -= handler;
                // The scroll back to row 1 happens after removal, so only the first scroll counts.
                ocx.Cell(1, 1).EnsureVisible();
                Assert.Equal(1, scrolls);
            }
        }

        [Fact]
        public void DisposedProviderUnadvisesEveryHandler()
        {
            using (AxFlexCell.AxGrid grid = NewGrid())
            {
                Grid ocx = (Grid)grid.Controls[0];
                // The provider type is read from the ComEventInterface attribute on __Grid_Event
                // and then constructed over the same grid.
                Type providerType = ((ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(__Grid_Event), typeof(ComEventInterfaceAttribute))).EventProvider;
                __Grid_Event provider = (__Grid_Event)Activator.CreateInstance(providerType, new object[] { ocx });
                ocx.Rows = 200;
                int scrolls = 0;
                provider.Scroll += () => scrolls++;
                // A second handler, never fired, gives Dispose more than one connection to drop.
                provider.RowColChange += (r, c) => { };
                ocx.Cell(150, 1).EnsureVisible();
                ((IDisposable)provider).Dispose();
                ocx.Cell(1, 1).EnsureVisible();
                // One counted scroll means Dispose stopped the Scroll handler before the second
                // scroll.
                Assert.Equal(1, scrolls);
            }
        }
    }
}
