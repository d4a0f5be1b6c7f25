/*
 * Cell editor kinds used by _Cell.CellType and _Column.CellType; default(TypeConstants) is 0,
 * which is cellTextBox, not cellDefault, which is 6.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("EF2D5FCF-2A2A-4A23-A8E2-B884970D6B5A")]
    public enum TypeConstants
    {
        cellButton = 4,
        cellCalendar = 3,
        cellCheckBox = 2,
        cellComboBox = 1,
        cellDefault = 6,
        cellHyperLink = 5,
        cellTextBox = 0
    }
}
