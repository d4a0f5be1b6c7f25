// Plain stand-in for the grid control: the user's clicks, keys and edits.
namespace FlexCellStub
{
    using System;

    public partial class GridControl
    {
        internal void MoveTo(int row, int col)
        {
            activeRow = row; activeCol = col;
            selection = new Block(row, col, row, col);
            Changed();
        }

        internal void Select(Block block)
        {
            selection = block;
            activeRow = block.Row1; activeCol = block.Col1;
            Changed();
        }

        internal void DropDownCombo(int col) { }

        private void InitInput() { }
    }
}
