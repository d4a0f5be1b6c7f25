namespace CSDemo
{
    partial class frmPageSetup
    {
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.Label Label24;
        internal System.Windows.Forms.Label Label23;
        internal System.Windows.Forms.Label Label21;
        internal System.Windows.Forms.Label Label20;
        internal System.Windows.Forms.Label Label9;
        internal System.Windows.Forms.NumericUpDown nudPrintTitleColumns;
        internal System.Windows.Forms.NumericUpDown nudPrintTitleRows;
        public System.Windows.Forms.CheckBox chkPrintGridlines;
        public System.Windows.Forms.CheckBox chkPrintFixedColumn;
        public System.Windows.Forms.CheckBox chkPrintFixedRow;
        public System.Windows.Forms.ComboBox cboPaperSize;
        public System.Windows.Forms.RadioButton optLandscape;
        public System.Windows.Forms.RadioButton optPortrait;
        public System.Windows.Forms.Label Label19;
        public System.Windows.Forms.Label Label18;
        public System.Windows.Forms.Label Label17;
        public System.Windows.Forms.Label Label8;
        public System.Windows.Forms.Label Label7;
        public System.Windows.Forms.Label Label6;
        public System.Windows.Forms.Label Label5;
        public System.Windows.Forms.PictureBox Image2;
        public System.Windows.Forms.PictureBox Image1;
        internal System.Windows.Forms.Label Label22;
        internal System.Windows.Forms.Label Label26;
        internal System.Windows.Forms.Label Label25;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.Label Label29;
        internal System.Windows.Forms.Label Label30;
        public System.Windows.Forms.Label Label31;
        internal System.Windows.Forms.NumericUpDown nudFooterMargin;
        internal System.Windows.Forms.NumericUpDown nudHeaderMargin;
        internal System.Windows.Forms.NumericUpDown nudBottomMargin;
        internal System.Windows.Forms.NumericUpDown nudRightMargin;
        internal System.Windows.Forms.NumericUpDown nudLeftMargin;
        internal System.Windows.Forms.NumericUpDown nudTopMargin;
        internal System.Windows.Forms.Label Label28;
        internal System.Windows.Forms.Label Label27;
        public System.Windows.Forms.CheckBox chkCenterVertically;
        public System.Windows.Forms.CheckBox chkCenterHorizontally;
        public System.Windows.Forms.Label Label16;
        public System.Windows.Forms.Label Label15;
        public System.Windows.Forms.Label Label14;
        public System.Windows.Forms.Label Label13;
        public System.Windows.Forms.Label Label12;
        public System.Windows.Forms.Label Label11;
        public System.Windows.Forms.Label Label10;
        internal System.Windows.Forms.TabPage TabPage3;
        public System.Windows.Forms.Button btnSetFooterFont;
        public System.Windows.Forms.ComboBox cboFooterAlign;
        public System.Windows.Forms.TextBox txtFooter;
        public System.Windows.Forms.TextBox txtHeader;
        public System.Windows.Forms.Button btnSetHeaderFont;
        public System.Windows.Forms.ComboBox cboHeaderAlign;
        public System.Windows.Forms.Label Label4;
        public System.Windows.Forms.Label Label3;
        public System.Windows.Forms.Label Label2;
        public System.Windows.Forms.Label Label1;
        public AxFlexCell.AxGrid mGrid;

        /// <summary>
        /// Builds the dialog: paper and print options, margins and centring, header and footer,
        /// each on its own tab, with OK and Cancel below.
        /// </summary>
        private void InitializeComponent()
        {
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            this.optPortrait = new System.Windows.Forms.RadioButton();
            this.optLandscape = new System.Windows.Forms.RadioButton();
            this.cboPaperSize = new System.Windows.Forms.ComboBox();
            this.nudPrintTitleRows = new System.Windows.Forms.NumericUpDown();
            this.nudPrintTitleColumns = new System.Windows.Forms.NumericUpDown();
            this.chkPrintFixedRow = new System.Windows.Forms.CheckBox();
            this.chkPrintFixedColumn = new System.Windows.Forms.CheckBox();
            this.chkPrintGridlines = new System.Windows.Forms.CheckBox();
            this.nudTopMargin = new System.Windows.Forms.NumericUpDown();
            this.nudBottomMargin = new System.Windows.Forms.NumericUpDown();
            this.nudLeftMargin = new System.Windows.Forms.NumericUpDown();
            this.nudRightMargin = new System.Windows.Forms.NumericUpDown();
            this.nudHeaderMargin = new System.Windows.Forms.NumericUpDown();
            this.nudFooterMargin = new System.Windows.Forms.NumericUpDown();
            this.chkCenterHorizontally = new System.Windows.Forms.CheckBox();
            this.chkCenterVertically = new System.Windows.Forms.CheckBox();
            this.txtHeader = new System.Windows.Forms.TextBox();
            this.cboHeaderAlign = new System.Windows.Forms.ComboBox();
            this.btnSetHeaderFont = new System.Windows.Forms.Button();
            this.txtFooter = new System.Windows.Forms.TextBox();
            this.cboFooterAlign = new System.Windows.Forms.ComboBox();
            this.btnSetFooterFont = new System.Windows.Forms.Button();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label6 = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.Label8 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.Label11 = new System.Windows.Forms.Label();
            this.Label12 = new System.Windows.Forms.Label();
            this.Label13 = new System.Windows.Forms.Label();
            this.Label14 = new System.Windows.Forms.Label();
            this.Label15 = new System.Windows.Forms.Label();
            this.fontDialog1 = new System.Windows.Forms.FontDialog();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.TabControl1.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Location = new System.Drawing.Point(8, 8);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(400, 240);
            this.TabControl1.TabIndex = 0;
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.AddRange(new System.Windows.Forms.Control[] {
                this.Label5, this.optPortrait, this.optLandscape, this.Label6, this.cboPaperSize, this.Label7, this.nudPrintTitleRows,
                this.Label8, this.nudPrintTitleColumns, this.chkPrintFixedRow, this.chkPrintFixedColumn, this.chkPrintGridlines});
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Text = "Page";
            this.TabPage1.Click += new System.EventHandler(this.TabPage1_Click);
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.AddRange(new System.Windows.Forms.Control[] {
                this.Label10, this.nudTopMargin, this.Label11, this.nudBottomMargin, this.Label12, this.nudLeftMargin,
                this.Label13, this.nudRightMargin, this.Label14, this.nudHeaderMargin, this.Label15, this.nudFooterMargin,
                this.chkCenterHorizontally, this.chkCenterVertically});
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Text = "Margins";
            // 
            // TabPage3
            // 
            this.TabPage3.Controls.AddRange(new System.Windows.Forms.Control[] {
                this.Label1, this.txtHeader, this.Label2, this.cboHeaderAlign, this.btnSetHeaderFont,
                this.Label3, this.txtFooter, this.Label4, this.cboFooterAlign, this.btnSetFooterFont});
            this.TabPage3.Name = "TabPage3";
            this.TabPage3.Text = "Header/Footer";
            // 
            // Label5
            // 
            this.Label5.Location = new System.Drawing.Point(12, 14);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(110, 20);
            this.Label5.Text = "Orientation:";
            // 
            // optPortrait
            // 
            this.optPortrait.Location = new System.Drawing.Point(130, 12);
            this.optPortrait.Name = "optPortrait";
            this.optPortrait.Size = new System.Drawing.Size(90, 20);
            this.optPortrait.Text = "Portrait";
            // 
            // optLandscape
            // 
            this.optLandscape.Location = new System.Drawing.Point(230, 12);
            this.optLandscape.Name = "optLandscape";
            this.optLandscape.Size = new System.Drawing.Size(100, 20);
            this.optLandscape.Text = "Landscape";
            // 
            // Label6
            // 
            this.Label6.Location = new System.Drawing.Point(12, 44);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(110, 20);
            this.Label6.Text = "Paper size:";
            // 
            // cboPaperSize
            // 
            this.cboPaperSize.Location = new System.Drawing.Point(130, 42);
            this.cboPaperSize.Name = "cboPaperSize";
            this.cboPaperSize.Size = new System.Drawing.Size(250, 20);
            this.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            // 
            // Label7
            // 
            this.Label7.Location = new System.Drawing.Point(12, 74);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(110, 20);
            this.Label7.Text = "Title rows:";
            // 
            // nudPrintTitleRows
            // 
            this.nudPrintTitleRows.Location = new System.Drawing.Point(130, 72);
            this.nudPrintTitleRows.Name = "nudPrintTitleRows";
            this.nudPrintTitleRows.Size = new System.Drawing.Size(70, 20);
            this.nudPrintTitleRows.DecimalPlaces = 0;
            this.nudPrintTitleRows.Maximum = new decimal(new int[] {100, 0, 0, 0});
            // 
            // Label8
            // 
            this.Label8.Location = new System.Drawing.Point(12, 104);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(110, 20);
            this.Label8.Text = "Title columns:";
            // 
            // nudPrintTitleColumns
            // 
            this.nudPrintTitleColumns.Location = new System.Drawing.Point(130, 102);
            this.nudPrintTitleColumns.Name = "nudPrintTitleColumns";
            this.nudPrintTitleColumns.Size = new System.Drawing.Size(70, 20);
            this.nudPrintTitleColumns.DecimalPlaces = 0;
            this.nudPrintTitleColumns.Maximum = new decimal(new int[] {100, 0, 0, 0});
            // 
            // chkPrintFixedRow
            // 
            this.chkPrintFixedRow.Location = new System.Drawing.Point(12, 134);
            this.chkPrintFixedRow.Name = "chkPrintFixedRow";
            this.chkPrintFixedRow.Size = new System.Drawing.Size(180, 20);
            this.chkPrintFixedRow.Text = "Print fixed row";
            // 
            // chkPrintFixedColumn
            // 
            this.chkPrintFixedColumn.Location = new System.Drawing.Point(12, 158);
            this.chkPrintFixedColumn.Name = "chkPrintFixedColumn";
            this.chkPrintFixedColumn.Size = new System.Drawing.Size(180, 20);
            this.chkPrintFixedColumn.Text = "Print fixed column";
            // 
            // chkPrintGridlines
            // 
            this.chkPrintGridlines.Location = new System.Drawing.Point(12, 182);
            this.chkPrintGridlines.Name = "chkPrintGridlines";
            this.chkPrintGridlines.Size = new System.Drawing.Size(180, 20);
            this.chkPrintGridlines.Text = "Print gridlines";
            // 
            // Label10
            // 
            this.Label10.Location = new System.Drawing.Point(12, 14);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(90, 20);
            this.Label10.Text = "Top (cm):";
            // 
            // nudTopMargin
            // 
            this.nudTopMargin.Location = new System.Drawing.Point(105, 12);
            this.nudTopMargin.Name = "nudTopMargin";
            this.nudTopMargin.Size = new System.Drawing.Size(70, 20);
            this.nudTopMargin.DecimalPlaces = 1;
            this.nudTopMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudTopMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // Label11
            // 
            this.Label11.Location = new System.Drawing.Point(202, 14);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(90, 20);
            this.Label11.Text = "Bottom (cm):";
            // 
            // nudBottomMargin
            // 
            this.nudBottomMargin.Location = new System.Drawing.Point(295, 12);
            this.nudBottomMargin.Name = "nudBottomMargin";
            this.nudBottomMargin.Size = new System.Drawing.Size(70, 20);
            this.nudBottomMargin.DecimalPlaces = 1;
            this.nudBottomMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudBottomMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // Label12
            // 
            this.Label12.Location = new System.Drawing.Point(12, 44);
            this.Label12.Name = "Label12";
            this.Label12.Size = new System.Drawing.Size(90, 20);
            this.Label12.Text = "Left (cm):";
            // 
            // nudLeftMargin
            // 
            this.nudLeftMargin.Location = new System.Drawing.Point(105, 42);
            this.nudLeftMargin.Name = "nudLeftMargin";
            this.nudLeftMargin.Size = new System.Drawing.Size(70, 20);
            this.nudLeftMargin.DecimalPlaces = 1;
            this.nudLeftMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudLeftMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // Label13
            // 
            this.Label13.Location = new System.Drawing.Point(202, 44);
            this.Label13.Name = "Label13";
            this.Label13.Size = new System.Drawing.Size(90, 20);
            this.Label13.Text = "Right (cm):";
            // 
            // nudRightMargin
            // 
            this.nudRightMargin.Location = new System.Drawing.Point(295, 42);
            this.nudRightMargin.Name = "nudRightMargin";
            this.nudRightMargin.Size = new System.Drawing.Size(70, 20);
            this.nudRightMargin.DecimalPlaces = 1;
            this.nudRightMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudRightMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // Label14
            // 
            this.Label14.Location = new System.Drawing.Point(12, 74);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(90, 20);
            this.Label14.Text = "Header (cm):";
            // 
            // nudHeaderMargin
            // 
            this.nudHeaderMargin.Location = new System.Drawing.Point(105, 72);
            this.nudHeaderMargin.Name = "nudHeaderMargin";
            this.nudHeaderMargin.Size = new System.Drawing.Size(70, 20);
            this.nudHeaderMargin.DecimalPlaces = 1;
            this.nudHeaderMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudHeaderMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // Label15
            // 
            this.Label15.Location = new System.Drawing.Point(202, 74);
            this.Label15.Name = "Label15";
            this.Label15.Size = new System.Drawing.Size(90, 20);
            this.Label15.Text = "Footer (cm):";
            // 
            // nudFooterMargin
            // 
            this.nudFooterMargin.Location = new System.Drawing.Point(295, 72);
            this.nudFooterMargin.Name = "nudFooterMargin";
            this.nudFooterMargin.Size = new System.Drawing.Size(70, 20);
            this.nudFooterMargin.DecimalPlaces = 1;
            this.nudFooterMargin.Maximum = new decimal(new int[] {100, 0, 0, 0});
            this.nudFooterMargin.Increment = new decimal(new int[] {1, 0, 0, 65536});
            // 
            // chkCenterHorizontally
            // 
            this.chkCenterHorizontally.Location = new System.Drawing.Point(12, 110);
            this.chkCenterHorizontally.Name = "chkCenterHorizontally";
            this.chkCenterHorizontally.Size = new System.Drawing.Size(200, 20);
            this.chkCenterHorizontally.Text = "Center horizontally";
            // 
            // chkCenterVertically
            // 
            this.chkCenterVertically.Location = new System.Drawing.Point(12, 134);
            this.chkCenterVertically.Name = "chkCenterVertically";
            this.chkCenterVertically.Size = new System.Drawing.Size(200, 20);
            this.chkCenterVertically.Text = "Center vertically";
            // 
            // Label1
            // 
            this.Label1.Location = new System.Drawing.Point(12, 14);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(60, 20);
            this.Label1.Text = "Header:";
            // 
            // txtHeader
            // 
            this.txtHeader.Location = new System.Drawing.Point(80, 12);
            this.txtHeader.Name = "txtHeader";
            this.txtHeader.Size = new System.Drawing.Size(300, 20);
            // 
            // Label2
            // 
            this.Label2.Location = new System.Drawing.Point(12, 44);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(60, 20);
            this.Label2.Text = "Alignment:";
            // 
            // cboHeaderAlign
            // 
            this.cboHeaderAlign.Location = new System.Drawing.Point(80, 42);
            this.cboHeaderAlign.Name = "cboHeaderAlign";
            this.cboHeaderAlign.Size = new System.Drawing.Size(120, 20);
            this.cboHeaderAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboHeaderAlign.Items.AddRange(new object[] {"Left", "Center", "Right"});
            this.cboHeaderAlign.SelectedIndexChanged += new System.EventHandler(this.cboHeaderAlign_SelectedIndexChanged);
            // 
            // btnSetHeaderFont
            // 
            this.btnSetHeaderFont.Location = new System.Drawing.Point(210, 40);
            this.btnSetHeaderFont.Name = "btnSetHeaderFont";
            this.btnSetHeaderFont.Size = new System.Drawing.Size(100, 24);
            this.btnSetHeaderFont.Text = "Font...";
            this.btnSetHeaderFont.Click += new System.EventHandler(this.btnSetHeaderFont_Click);
            // 
            // Label3
            // 
            this.Label3.Location = new System.Drawing.Point(12, 94);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(60, 20);
            this.Label3.Text = "Footer:";
            // 
            // txtFooter
            // 
            this.txtFooter.Location = new System.Drawing.Point(80, 92);
            this.txtFooter.Name = "txtFooter";
            this.txtFooter.Size = new System.Drawing.Size(300, 20);
            // 
            // Label4
            // 
            this.Label4.Location = new System.Drawing.Point(12, 124);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(60, 20);
            this.Label4.Text = "Alignment:";
            // 
            // cboFooterAlign
            // 
            this.cboFooterAlign.Location = new System.Drawing.Point(80, 122);
            this.cboFooterAlign.Name = "cboFooterAlign";
            this.cboFooterAlign.Size = new System.Drawing.Size(120, 20);
            this.cboFooterAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboFooterAlign.Items.AddRange(new object[] {"Left", "Center", "Right"});
            this.cboFooterAlign.SelectedIndexChanged += new System.EventHandler(this.cboFooterAlign_SelectedIndexChanged);
            // 
            // btnSetFooterFont
            // 
            this.btnSetFooterFont.Location = new System.Drawing.Point(210, 120);
            this.btnSetFooterFont.Name = "btnSetFooterFont";
            this.btnSetFooterFont.Size = new System.Drawing.Size(100, 24);
            this.btnSetFooterFont.Text = "Font...";
            this.btnSetFooterFont.Click += new System.EventHandler(this.btnSetFooterFont_Click);
            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(240, 256);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(80, 24);
            this.btnOK.Text = "OK";
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(328, 256);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(80, 24);
            this.btnCancel.Text = "Cancel";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // frmPageSetup
            // 
            this.AcceptButton = this.btnOK;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(416, 288);
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPageSetup";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Page Setup";
            this.Load += new System.EventHandler(this.frmPageSetup_Load);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
