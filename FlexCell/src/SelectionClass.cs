/*
 * Declares the COM class through which managed code acts on the grid's current selection. Every
 * member is extern with no managed body, so each call crosses into the COM object, and the
 * selection's state lives in the control rather than in this class. ComImport makes the GUID its
 * class identifier. ClassInterfaceType.None means the class exposes no class interface of its own,
 * so callers reach it through _Selection or Selection, the type that _Grid.Selection returns.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), Guid("2794C222-02C3-4873-8FF7-418F9E798FA5"), ComImport]
    public class SelectionClass : _Selection, Selection
    {
        /// <summary>
        /// Each DispId here equals the one on the same member of _Selection, so a late-bound call
        /// by id reaches the same operation through either type. _Range gives its like-named
        /// methods different ids, so ids must not be copied between the two.
        /// </summary>
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearAll();
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearText();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030016)]
        public virtual extern void ClearFormat();
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DeleteByRow();
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DeleteByCol();
        [DispId(0x60030019), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Merge();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        public virtual extern void CopyData();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001b)]
        public virtual extern void CutData();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001c)]
        public virtual extern void PasteData();
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void InsertRows();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001e)]
        public virtual extern void InsertCols();

        /// <summary>
        /// Reads and writes of these properties go straight to the COM object and nothing is cached
        /// on the managed side, so a value read back is whatever the control holds at that moment.
        /// </summary>
        public virtual extern AlignmentConstants Alignment { get; set; }
        public virtual extern uint BackColor { get; set; }
        public virtual extern uint ForeColor { get; set; }
        public virtual extern string FontName { get; set; }
        public virtual extern float FontSize { get; set; }
        /// <summary>
        /// Borders takes an edge, and C# has no named indexed properties, so it appears as a
        /// get_/set_ pair; pVal is the line style for that one edge.
        /// </summary>
        public virtual extern LineStyleConstants get_Borders(EdgeConstants Edge);
        public virtual extern void set_Borders(EdgeConstants Edge, LineStyleConstants pVal);
        public virtual extern bool FontBold { get; set; }
        public virtual extern bool FontItalic { get; set; }
        public virtual extern bool FontUnderline { get; set; }
        public virtual extern bool Locked { get; set; }
        public virtual extern bool MergeCells { get; set; }
        public virtual extern bool WrapText { get; set; }
    }
}
