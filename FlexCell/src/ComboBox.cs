namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the type callers hold for a ComboBox object. Its members are those of
    /// _ComboBox; CoClass names the class that creating it would make.
    /// </summary>
    [ComImport, Guid("D11D343C-8280-4B8B-8191-AA545A1A5B17"), CoClass(typeof(ComboBoxClass))]
    public interface ComboBox : _ComboBox
    {
    }
}
