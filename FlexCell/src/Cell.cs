namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Cell object. Its members are those of
    /// _Cell; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("301408F6-22C5-4F54-B9F1-42E97D2AB147"), CoClass(typeof(CellClass))]
    public interface Cell : _Cell
    {
    }
}
