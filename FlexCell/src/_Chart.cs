/*
 * Declares the dual COM interface that configures a chart: its data comes from a rectangular block
 * of cells, and its chart type, plot direction, data labels and font scaling are properties.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("6F224F3B-4D17-4D06-93A1-616E783F546F"), ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface _Chart
    {
        /// <summary>
        /// The four bounds mark a block of cells; for example, 1, 1, 5, 3 covers rows 1 to 5 of
        /// columns 1 to 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        void SetDataSource([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        /// <summary>
        /// Color is an OLE_COLOR, so pure red is 0x000000FF, with red in the lowest byte.
        /// </summary>
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetSeriesColor([In] int Series, [In, ComAliasName("stdole.OLE_COLOR")] uint Color);
        ChartTypeConstants ChartType { get; set; }
        PlotTypeConstants PlotBy { get; set; }
        bool DisplayDataLabels { get; set; }
        bool ScaleFont { get; set; }
    }
}
