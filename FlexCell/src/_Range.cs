/*
 * Declares the dual COM interface for a rectangular block of cells returned by _Grid.Range. It
 * offers clearing, merging and deleting by row or column, plus alignment, colour, font and border
 * properties for the block.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("BDC152C4-8102-4C99-B737-51854EBAEC37"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface _Range
    {
        /// <summary>
        /// Selected takes 0x60030018, and the clear, merge and delete members follow it, so their
        /// ids differ from the same names on _Selection: ClearAll is 0x60030019 here but 0x60030014
        /// there. Late-bound callers must use each interface's own ids.
        /// </summary>
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Selected();
        [DispId(0x60030019), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ClearAll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        void ClearText();
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ClearFormat();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001c)]
        void Merge();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001d)]
        void DeleteByRow();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001e)]
        void DeleteByCol();
        /// <summary>
        /// Borders is indexed by edge, so it appears below as get_ and set_ methods rather than as
        /// a C# property.
        /// </summary>
        AlignmentConstants Alignment { get; set; }
        uint BackColor { get; set; }
        uint ForeColor { get; set; }
        string FontName { get; set; }
        float FontSize { get; set; }
        LineStyleConstants get_Borders([In] EdgeConstants Edge);
        void set_Borders([In] EdgeConstants Edge, [In] LineStyleConstants pVal);
    }
}
