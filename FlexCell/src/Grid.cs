namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Grid object. Its members are those of
    /// _Grid; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("BCAD4B9A-4183-434C-9F85-62A2332FAE0E"), CoClass(typeof(GridClass))]
    public interface Grid : _Grid, __Grid_Event
    {
    }
}
