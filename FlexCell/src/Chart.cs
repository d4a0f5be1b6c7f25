namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a Chart object. Its members are those of
    /// _Chart; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("6F224F3B-4D17-4D06-93A1-616E783F546F"), CoClass(typeof(ChartClass))]
    public interface Chart : _Chart
    {
    }
}
