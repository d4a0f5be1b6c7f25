namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a HPageBreaks object. Its members are those of
    /// _HPageBreaks; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("7949F5F0-1F35-46BC-8705-AF7CC47ECB02"), CoClass(typeof(HPageBreaksClass))]
    public interface HPageBreaks : _HPageBreaks
    {
    }
}
