/*
 * Declares the dual COM interface for the grid's current selection, which SelectionClass
 * implements with identical DispIds. Beyond the clear, merge and delete members it shares in name
 * with _Range, it adds clipboard copy, cut and paste, row and column insertion, and flags for
 * bold, italic, underline, lock, merge and wrap.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("EAC6C4BD-78A9-4355-BAFF-5774E30032D8"), ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface _Selection
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030014)]
        void ClearAll();
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ClearText();
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ClearFormat();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030017)]
        void DeleteByRow();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030018)]
        void DeleteByCol();
        [DispId(0x60030019), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Merge();
        /// <summary>
        /// CopyData, CutData and PasteData take no arguments, so the selection itself is the source
        /// or target of each one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        void CopyData();
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CutData();
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void PasteData();
        /// <summary>
        /// InsertRows and InsertCols take no arguments, so the call itself names no position or
        /// count; _Grid.InsertRow and InsertCol take a start and a count instead.
        /// </summary>
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InsertRows();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001e)]
        void InsertCols();
        /// <summary>
        /// Calls through the vtable of this dual interface depend on declaration order, so
        /// reordering or inserting members here would shift every later slot.
        /// </summary>
        AlignmentConstants Alignment { get; set; }
        uint BackColor { get; set; }
        uint ForeColor { get; set; }
        string FontName { get; set; }
        float FontSize { get; set; }
        LineStyleConstants get_Borders([In] EdgeConstants Edge);
        void set_Borders([In] EdgeConstants Edge, [In] LineStyleConstants pVal);
        /// <summary>
        /// Bold, italic and underline are separate flags, so each can be set without resending
        /// FontName or FontSize.
        /// </summary>
        bool FontBold { get; set; }
        bool FontItalic { get; set; }
        bool FontUnderline { get; set; }
        bool Locked { get; set; }
        bool MergeCells { get; set; }
        bool WrapText { get; set; }
    }
}
