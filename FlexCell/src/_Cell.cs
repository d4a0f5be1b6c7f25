/*
 * Declares the dual COM interface for a single grid cell. Its methods act on that cell in the
 * control, and its properties read or write the cell's stored text, type, colour, alignment and
 * wrapping.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("301408F6-22C5-4F54-B9F1-42E97D2AB147"), ComImport]
    public interface _Cell
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030015)]
        void SetFocus();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030016)]
        void EnsureVisible();
        /// <summary>
        /// ImageKey is marshaled as a BSTR; the ImageKey property below has no setter, so in this
        /// interface SetImage is the only way to change it.
        /// </summary>
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetImage([In, MarshalAs(UnmanagedType.BStr)] string ImageKey);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030019)]
        void Refresh();
        string Text { get; set; }
        TypeConstants CellType { get; set; }
        stdole.StdFont Font { get; }
        uint ForeColor { get; set; }
        AlignmentConstants Alignment { get; set; }
        bool WrapText { get; set; }
        /// <summary>
        /// DoubleValue, LongValue and SingleValue are read-only numeric views of the cell;
        /// LongValue is a 32-bit int, matching the COM long type.
        /// </summary>
        double DoubleValue { get; }
        int LongValue { get; }
        float SingleValue { get; }
        string ImageKey { get; }
        int Row { get; }
    }
}
