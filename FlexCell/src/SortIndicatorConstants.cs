/*
 * Sort indicator states for _Column.UserSortIndicator; the enum's default value, 0, is
 * cellSortIndicatorNone, not Disabled.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("35FDFA83-1EE6-40DD-B098-72282A6E92AE")]
    public enum SortIndicatorConstants
    {
        cellSortIndicatorAscending = 1,
        cellSortIndicatorDescending = 2,
        cellSortIndicatorDisabled = 3,
        cellSortIndicatorNone = 0
    }
}
