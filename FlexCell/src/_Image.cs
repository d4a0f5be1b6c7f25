/*
 * Declares the dual COM interface for one stored image, whose only member writes it out to a file;
 * Filename is marshaled as a BSTR, and _Images.Item returns objects of type Image.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("D73756DF-0CF3-4B6C-BC3F-B3AEB84E0EBE"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Image
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030003)]
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string Filename);
    }
}
