namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a VPageBreaks object. Its members are those of
    /// _VPageBreaks; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("E9895AE0-121F-42A7-9597-89B667F6F076"), CoClass(typeof(VPageBreaksClass))]
    public interface VPageBreaks : _VPageBreaks
    {
    }
}
