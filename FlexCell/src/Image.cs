namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Image object. Its members are those of
    /// _Image; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("D73756DF-0CF3-4B6C-BC3F-B3AEB84E0EBE"), CoClass(typeof(ImageClass))]
    public interface Image : _Image
    {
    }
}
