/*
 * Declares the grid's print settings as a plain interface with no COM attributes, unlike the
 * coclass interfaces beside it. It covers paper and orientation, margins, header and footer text
 * with alignment and fonts, centring, gridline and fixed row or column printing, title rows and
 * columns, and the printed area.
 */
namespace FlexCell
{
    /// <summary>
    /// The grid's print settings, as _Grid.PageSetup hands them out. Margins are in centimetres;
    /// PrintRows and PrintColumns bound the printed area.
    /// </summary>
    public interface PageSetup
    {
        PaperSizeConstants PaperSize { get; set; }
        OrientationConstants Orientation { get; set; }
        float LeftMargin { get; set; }
        float TopMargin { get; set; }
        float RightMargin { get; set; }
        float BottomMargin { get; set; }
        float HeaderMargin { get; set; }
        float FooterMargin { get; set; }
        string Header { get; set; }
        string Footer { get; set; }
        HeaderFooterAlignmentConstants HeaderAlignment { get; set; }
        HeaderFooterAlignmentConstants FooterAlignment { get; set; }
        /// <summary>
        /// HeaderFont and FooterFont have getters only, so callers read the font object but cannot
        /// assign another.
        /// </summary>
        stdole.StdFont HeaderFont { get; }
        stdole.StdFont FooterFont { get; }
        bool CenterHorizontally { get; set; }
        bool CenterVertically { get; set; }
        bool PrintGridlines { get; set; }
        bool PrintFixedRow { get; set; }
        bool PrintFixedColumn { get; set; }
        int PrintTitleRows { get; set; }
        int PrintTitleColumns { get; set; }
        int PrintRows { get; set; }
        int PrintColumns { get; set; }
    }
}
