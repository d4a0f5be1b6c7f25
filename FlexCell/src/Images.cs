namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Images object. Its members are those of
    /// _Images; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("AB6C5ED0-659E-4614-9DE7-88B7A820F7A1"), CoClass(typeof(ImagesClass))]
    public interface Images : _Images
    {
    }
}
