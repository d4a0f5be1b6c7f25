/*
 * Lists the grid's selection modes as the integer values the COM control uses; _Grid.SelectionMode
 * reads and writes them.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("ED3EAC5E-7ED1-4CD6-B10E-CB898013F1C1")]
    public enum SelectionModeContrants
    {
        cellSelectionByColumn = 2,
        cellSelectionByRow = 1,
        cellSelectionFree = 0,
        cellSelectionNone = 3
    }
}
