/*
 * Shows the page setup of the grid in mGrid as a modal dialog. The Load handler copies each
 * PageSetup property into a control, so mGrid has to reference a grid before the form loads. The
 * user edits values on three tabs. btnOK_Click writes every value back and returns OK, while
 * Cancel returns without touching the grid. The header and footer text boxes also serve as
 * previews: the alignment lists set their TextAlign, the font buttons set their Font, and OK reads
 * the fonts back from those boxes.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
    public partial class frmPageSetup : System.Windows.Forms.Form
    {
        /// <summary>
        /// One font dialog is shared by both font buttons, and each handler presets its Font before
        /// showing it.
        /// </summary>
        internal System.Windows.Forms.FontDialog fontDialog1;
        internal System.Windows.Forms.Button btnCancel;
        internal System.Windows.Forms.Button btnOK;		
		/// <summary>
		/// InitializeComponent never assigns this container, so the null check in Dispose skips it.
		/// </summary>
		private System.ComponentModel.Container components = null;
        /// <summary>
        /// Only builds the controls; grid values are loaded later, in frmPageSetup_Load.
        /// </summary>
        public frmPageSetup()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // disposing is true on an explicit Dispose call, when owned managed objects may still
            // be released, and false when called from a finalizer.
            if (disposing)
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Fills the paper list, then mirrors each grid setting into its control in the same
        /// grouping that btnOK_Click uses to write them back.
        /// </summary>
        private void frmPageSetup_Load(object sender, System.EventArgs e)
        {
            // Clearing first keeps the list at exactly 42 entries (indices 0 to 41) if the form
            // loads again, which the index arithmetic below and in btnOK_Click depends on.
            cboPaperSize.Items.Clear();
            cboPaperSize.Items.Add("Letter, 8 1/2 x 11 inch");
            cboPaperSize.Items.Add("Letter small, 8 1/2 x 11 inch");
            cboPaperSize.Items.Add("Tabloid, 11 x 17 inch");
            cboPaperSize.Items.Add("Ledger, 17 x 11 inch");
            cboPaperSize.Items.Add("Legal, 8 1/2 x 14 inch");
            cboPaperSize.Items.Add("Statement, 5 1/2 x 8 1/2 inch");
            cboPaperSize.Items.Add("Executive, 7 1/2 x 10 1/2 inch");
            cboPaperSize.Items.Add("A3, 297 x 420 mm");
            cboPaperSize.Items.Add("A4, 210 x 297 mm");
            cboPaperSize.Items.Add("A4 small, 210 x 297 mm");
            cboPaperSize.Items.Add("A5, 148 x 210 mm");
            cboPaperSize.Items.Add("B4, 250 x 354 mm");
            cboPaperSize.Items.Add("B5, 182 x 257 mm");
            cboPaperSize.Items.Add("Folio, 8 1/2 x 13 inch");
            cboPaperSize.Items.Add("Quarto, 215 x 275 mm");
            cboPaperSize.Items.Add("10 x 14 inch");
            cboPaperSize.Items.Add("11 x 17 inch");
            cboPaperSize.Items.Add("Note, 8 1/2 x 11 inch");
            cboPaperSize.Items.Add("Env. #9, 3 7/8 x 8 7/8 inch");
            cboPaperSize.Items.Add("Env. #10, 4 1/8 x 9 1/2 inch");
            cboPaperSize.Items.Add("Env. #11, 4 1/2 x 10 3/8 inch");
            cboPaperSize.Items.Add("Env. #12, 4 1/2 x 11 inch");
            cboPaperSize.Items.Add("Env. #14, 5 x 11 1/2 inch");
            cboPaperSize.Items.Add("C size sheet");
            cboPaperSize.Items.Add("D size sheet");
            cboPaperSize.Items.Add("E size sheet");
            cboPaperSize.Items.Add("Env. DL, 110 x 220 mm");
            cboPaperSize.Items.Add("Env. C5, 162 x 229 mm");
            cboPaperSize.Items.Add("Env. C3, 324 x 458 mm");
            cboPaperSize.Items.Add("Env. C4, 229 x 324 mm");
            cboPaperSize.Items.Add("Env. C6, 114 x 162 mm");
            cboPaperSize.Items.Add("Env. C65, 114 x 229 mm");
            cboPaperSize.Items.Add("Env. B4, 250 x 353 mm");
            cboPaperSize.Items.Add("Env. B5, 176 x 250 mm");
            cboPaperSize.Items.Add("Env. B6, 176 x 125 mm");
            cboPaperSize.Items.Add("Env. Italy, 110 x 230 mm");
            cboPaperSize.Items.Add("Env. Monarch, 3 7/8 x 7 1/2 inch");
            cboPaperSize.Items.Add("Personal, 3 5/8 x 6 1/2 inch");
            cboPaperSize.Items.Add("Fanfold US, 14 7/8 x 11 inch");
            cboPaperSize.Items.Add("Fanfold StdGerman, 8 1/2 x 12 inch");
            cboPaperSize.Items.Add("Fanfold, LglGerman, 8 1/2 x 13 inch");
            cboPaperSize.Items.Add("Custom size");
            // Selects A4 as a starting value; the paper-size line below replaces it.
            cboPaperSize.SelectedIndex = 8;
            if (mGrid.PageSetup.Orientation == FlexCell.OrientationConstants.cellPortrait) optPortrait.Checked = true; else optLandscape.Checked = true;
            // The list index is the enum value minus one, so a grid value of 9 selects index 8
            // (A4). The user size maps to the last entry, 41. A value of 42 wraps through % 42 to
            // 0 and gives index -1, which leaves nothing selected.
            if (mGrid.PageSetup.PaperSize == FlexCell.PaperSizeConstants.cellPaperUser) cboPaperSize.SelectedIndex = 41; else cboPaperSize.SelectedIndex = ((int)mGrid.PageSetup.PaperSize% 42) - 1;
            // The counters are filled through their Text, and btnOK_Click reads Text back, so both
            // directions go through string formatting and parsing in the current culture.
            nudPrintTitleRows.Text = mGrid.PageSetup.PrintTitleRows.ToString();
            nudPrintTitleColumns.Text = mGrid.PageSetup.PrintTitleColumns.ToString();
            if (mGrid.PageSetup.PrintFixedRow) chkPrintFixedRow.CheckState = CheckState.Checked; else chkPrintFixedRow.CheckState = CheckState.Unchecked;
            if (mGrid.PageSetup.PrintFixedColumn) chkPrintFixedColumn.CheckState = CheckState.Checked; else chkPrintFixedColumn.CheckState = CheckState.Unchecked;
            if (mGrid.PageSetup.PrintGridlines) chkPrintGridlines.CheckState = CheckState.Checked; else chkPrintGridlines.CheckState = CheckState.Unchecked;

            // The margin boxes show one decimal place and step by 0.1, so a margin of 1.25 shows
            // with a single decimal.
            nudTopMargin.Text = mGrid.PageSetup.TopMargin.ToString();
            nudBottomMargin.Text = mGrid.PageSetup.BottomMargin.ToString();            
            nudLeftMargin.Text = mGrid.PageSetup.LeftMargin.ToString();
            nudRightMargin.Text = mGrid.PageSetup.RightMargin.ToString();
            nudHeaderMargin.Text = mGrid.PageSetup.HeaderMargin.ToString();
            nudFooterMargin.Text = mGrid.PageSetup.FooterMargin.ToString();

            if (mGrid.PageSetup.CenterHorizontally) chkCenterHorizontally.CheckState = CheckState.Checked; else chkCenterHorizontally.CheckState = CheckState.Unchecked;
            if (mGrid.PageSetup.CenterVertically) chkCenterVertically.CheckState = CheckState.Checked; else chkCenterVertically.CheckState = CheckState.Unchecked;
            
            txtHeader.Text = mGrid.PageSetup.Header;
            // Builds a System.Drawing.Font from the grid's font description by OR-ing a style flag
            // for each true property, so Bold and Underline give FontStyle.Bold |
            // FontStyle.Underline; the size is taken in points.
            txtHeader.Font = new Font(mGrid.PageSetup.HeaderFont.Name, (float)mGrid.PageSetup.HeaderFont.Size, ((mGrid.PageSetup.HeaderFont.Bold) ? FontStyle.Bold : 0) | ((mGrid.PageSetup.HeaderFont.Italic) ? FontStyle.Italic : 0) | ((mGrid.PageSetup.HeaderFont.Underline) ? FontStyle.Underline : 0) | ((mGrid.PageSetup.HeaderFont.Strikethrough) ? FontStyle.Strikeout : 0), GraphicsUnit.Point);
            txtFooter.Text = mGrid.PageSetup.Footer;
            txtFooter.Font = new Font(mGrid.PageSetup.FooterFont.Name, (float)mGrid.PageSetup.FooterFont.Size, ((mGrid.PageSetup.FooterFont.Bold) ? FontStyle.Bold : 0) | ((mGrid.PageSetup.FooterFont.Italic) ? FontStyle.Italic : 0) | ((mGrid.PageSetup.FooterFont.Underline) ? FontStyle.Underline : 0) | ((mGrid.PageSetup.FooterFont.Strikethrough) ? FontStyle.Strikeout : 0), GraphicsUnit.Point);
            // The alignment enum is cast directly to an index, which relies on the list order
            // Left, Center, Right. Setting it raises SelectedIndexChanged, which aligns the
            // preview box.
            cboHeaderAlign.SelectedIndex = (int)mGrid.PageSetup.HeaderAlignment;
            cboFooterAlign.SelectedIndex = (int)mGrid.PageSetup.FooterAlignment;
        }

        private void TabPage1_Click(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Writes every control back to mGrid in the same groups that the Load handler read them,
        /// then closes the dialog with OK.
        /// </summary>
        private void btnOK_Click(object sender, System.EventArgs e)
        {
            if (optPortrait.Checked) mGrid.PageSetup.Orientation = FlexCell.OrientationConstants.cellPortrait; else mGrid.PageSetup.Orientation = FlexCell.OrientationConstants.cellLandscape;

            // This reverses the Load mapping: the last entry becomes the user size, and any other
            // index gets one added, so A4 at index 8 becomes 9.
            if (cboPaperSize.SelectedIndex == 41)
                mGrid.PageSetup.PaperSize = FlexCell.PaperSizeConstants.cellPaperUser;
            else
                mGrid.PageSetup.PaperSize = (FlexCell.PaperSizeConstants)cboPaperSize.SelectedIndex + 1;

            // These counters have no decimal places, so their text holds a whole number for
            // Convert.ToInt32.
            mGrid.PageSetup.PrintTitleRows  = Convert.ToInt32(nudPrintTitleRows.Text);
            mGrid.PageSetup.PrintTitleColumns = Convert.ToInt32(nudPrintTitleColumns.Text);

            if (chkPrintFixedRow.CheckState == CheckState.Checked) mGrid.PageSetup.PrintFixedRow = true; else mGrid.PageSetup.PrintFixedRow = false;
            if (chkPrintFixedColumn.CheckState == CheckState.Checked) mGrid.PageSetup.PrintFixedColumn = true; else mGrid.PageSetup.PrintFixedColumn = false;
            if (chkPrintGridlines.CheckState == CheckState.Checked) mGrid.PageSetup.PrintGridlines = true; else mGrid.PageSetup.PrintGridlines = false;

            if (chkCenterHorizontally.CheckState == CheckState.Checked) mGrid.PageSetup.CenterHorizontally = true; else mGrid.PageSetup.CenterHorizontally = false;
            if (chkCenterVertically.CheckState == CheckState.Checked) mGrid.PageSetup.CenterVertically = true; else mGrid.PageSetup.CenterVertically = false;
            
            // Each margin text is parsed to decimal and narrowed to float, so "1.5" becomes 1.5f.
            mGrid.PageSetup.LeftMargin = (float)Convert.ToDecimal(nudLeftMargin.Text);
            mGrid.PageSetup.RightMargin = (float)Convert.ToDecimal(nudRightMargin.Text);
            mGrid.PageSetup.TopMargin = (float)Convert.ToDecimal(nudTopMargin.Text);
            mGrid.PageSetup.BottomMargin = (float)Convert.ToDecimal(nudBottomMargin.Text);
            mGrid.PageSetup.HeaderMargin = (float)Convert.ToDecimal(nudHeaderMargin.Text);
            mGrid.PageSetup.FooterMargin = (float)Convert.ToDecimal(nudFooterMargin.Text);

            mGrid.PageSetup.Header = txtHeader.Text;
            // Casts the index back to the alignment enum, using the same order assumption as the
            // Load handler.
            mGrid.PageSetup.HeaderAlignment  = (FlexCell.HeaderFooterAlignmentConstants)cboHeaderAlign.SelectedIndex;
            // The header font is taken from the preview box, so a font picked in the dialog or the
            // original grid font goes back unchanged; Size becomes decimal again.
            mGrid.PageSetup.HeaderFont.Name = txtHeader.Font.Name;
            mGrid.PageSetup.HeaderFont.Size = (decimal)txtHeader.Font.Size;
            mGrid.PageSetup.HeaderFont.Bold = txtHeader.Font.Bold;
            mGrid.PageSetup.HeaderFont.Italic = txtHeader.Font.Italic;
            mGrid.PageSetup.HeaderFont.Underline = txtHeader.Font.Underline;
            mGrid.PageSetup.HeaderFont.Strikethrough = txtHeader.Font.Strikeout;
            
            mGrid.PageSetup.Footer = txtFooter.Text;
            mGrid.PageSetup.FooterAlignment = (FlexCell.HeaderFooterAlignmentConstants)cboFooterAlign.SelectedIndex;
            mGrid.PageSetup.FooterFont.Name = txtFooter.Font.Name;
            mGrid.PageSetup.FooterFont.Size = (decimal)txtFooter.Font.Size;
            mGrid.PageSetup.FooterFont.Bold = txtFooter.Font.Bold;
            mGrid.PageSetup.FooterFont.Italic = txtFooter.Font.Italic;
            mGrid.PageSetup.FooterFont.Underline = txtFooter.Font.Underline;
            mGrid.PageSetup.FooterFont.Strikethrough = txtFooter.Font.Strikeout;

            // Setting DialogResult on a modal form closes it and makes ShowDialog return OK to the
            // caller.
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, System.EventArgs e)
        {
            // Nothing is written here, so the grid keeps its settings; Esc also lands here because
            // this button is the form's CancelButton.
            this.DialogResult = DialogResult.Cancel;
        }

        private void cboHeaderAlign_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The cases follow the item order Left, Center, Right. An index of -1 matches no case
            // and leaves the preview alignment as it is.
            switch (cboHeaderAlign.SelectedIndex)
            {
                case 0:
                    txtHeader.TextAlign = HorizontalAlignment.Left;
                    break;
                case 1:
                    txtHeader.TextAlign = HorizontalAlignment.Center;
                    break;
                case 2:
                    txtHeader.TextAlign = HorizontalAlignment.Right;                
                    break;
            }

        }

        private void cboFooterAlign_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Same mapping as the header list, applied to the footer preview box.
            switch (cboFooterAlign.SelectedIndex)
            {
                case 0:
                    txtFooter.TextAlign = HorizontalAlignment.Left;
                    break;
                case 1:
                    txtFooter.TextAlign = HorizontalAlignment.Center;
                    break;
                case 2:
                    txtFooter.TextAlign = HorizontalAlignment.Right;                
                    break;
            }

        }

        private void btnSetHeaderFont_Click(object sender, System.EventArgs e)
        {
            // Presetting the font makes the dialog open on the preview's current font. Closing it
            // any other way than OK leaves the box, and so the saved header font, unchanged.
            fontDialog1.Font = txtHeader.Font;
            if (fontDialog1.ShowDialog() == DialogResult.OK) txtHeader.Font = fontDialog1.Font;

        }

        private void btnSetFooterFont_Click(object sender, System.EventArgs e)
        {
            // Same flow as the header button, using the shared dialog against the footer box.
            fontDialog1.Font = txtFooter.Font;
            if (fontDialog1.ShowDialog() == DialogResult.OK) txtFooter.Font = fontDialog1.Font;
        }

    }
}
