namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Selection object. Its members are those of
    /// _Selection; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("EAC6C4BD-78A9-4355-BAFF-5774E30032D8"), CoClass(typeof(SelectionClass))]
    public interface Selection : _Selection
    {
    }
}
