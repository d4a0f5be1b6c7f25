namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Range object. Its members are those of
    /// _Range; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("BDC152C4-8102-4C99-B737-51854EBAEC37"), CoClass(typeof(RangeClass))]
    public interface Range : _Range
    {
    }
}
