/*
 * Declares the dual COM interface for one grid column: a sort call plus settings for the column's
 * cells, among them editor type, width, input mask, decimals, length limit, format, alignment and
 * lock state.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComConversionLoss, Guid("BBD5A709-5385-4A4E-9FE0-2BC900EF81D6"), ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface _Column
    {
        /// <summary>
        /// Order is passed by reference as In and Out, so the control can write a value back into
        /// the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000d)]
        void Sort([In, Out] ref SortConstants Order);
        TypeConstants CellType { get; set; }
        short Width { get; set; }
        MaskConstants Mask { get; set; }
        short DecimalLength { get; set; }
        int MaxLength { get; set; }
        string FormatString { get; set; }
        AlignmentConstants Alignment { get; set; }
        bool Locked { get; set; }
        SortIndicatorConstants UserSortIndicator { get; set; }
    }
}
