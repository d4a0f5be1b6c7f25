/*
 * Declares the dual COM interface for the drop-down list attached to a grid column, which
 * _Grid.ComboBox(col) returns. Items go in as BSTR strings, are removed or read back by a 16-bit
 * list index, and can be searched with FindItem. DropDown opens the list from code.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("D11D343C-8280-4B8B-8191-AA545A1A5B17"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _ComboBox
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000a)]
        void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Item);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RemoveItem([In] short ListIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        void Clear();
        /// <summary>
        /// Length and MatchCase are optional, so a C# caller that leaves them out passes 0 and
        /// false through their DefaultParameterValue attributes.
        /// </summary>
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int FindItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [In, Optional, DefaultParameterValue(0)] int Length, [In, Optional, DefaultParameterValue(false)] bool MatchCase);
        /// <summary>
        /// ListItem is a read-only property indexed by list position, so C# exposes its getter as
        /// this SpecialName method; it takes the same short index as RemoveItem.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030004)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ListItem([In] short ListIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void DropDown();
        stdole.StdFont Font { get; }
        bool Locked { get; set; }
    }
}
