namespace FlexCell
{
    /// <summary>
    /// One page break, as _HPageBreaks.Item and _VPageBreaks.Item hand it out.
    /// </summary>
    public interface PageBreak
    {
    }
}
