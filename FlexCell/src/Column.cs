namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Column object. Its members are those of
    /// _Column; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("BBD5A709-5385-4A4E-9FE0-2BC900EF81D6"), CoClass(typeof(ColumnClass))]
    public interface Column : _Column
    {
    }
}
