/*
 * Sort orders passed by reference to _Column.Sort; ascending is 0 and descending is 1.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("73CA896D-BA02-4DDF-917C-246FDC12D20F")]
    public enum SortConstants
    {
        cellAscending,
        cellDescending
    }
}
