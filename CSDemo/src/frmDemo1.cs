/*
 * Sets up a form around a FlexCell ActiveX grid and fills it on demand. On Load, frmDemo1_Load
 * builds a header row and seven columns, six of them with different cell editors, and then
 * frmDemo1_Resize stretches the grid over the client area. The form's minimum and maximum sizes
 * are both 640x480. The Add Data menu item resets the grid to its header row and appends generated
 * rows in bulk. Clicking a button cell opens a file dialog and writes the chosen path into that
 * cell.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using FlexCell; //FlexCell Namespace

namespace CSDemo
{
	public class frmDemo1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private System.Windows.Forms.MenuItem mnuAddItem;
		/// <summary>
		/// The grid control shared by every handler below; its initial state comes from the
		/// embedded OcxState resource.
		/// </summary>
		private AxFlexCell.AxGrid axGrid1;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public frmDemo1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo1));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuAddItem = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																													 this.mnuFile});
			// 
			// mnuFile
			// 
			this.mnuFile.Index = 0;
			this.mnuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																													this.mnuAddItem,
																													this.mnuQuit});
			this.mnuFile.Text = "&File";
			// 
			// mnuAddItem
			// 
			this.mnuAddItem.Index = 0;
			this.mnuAddItem.Text = "&Add Data";
			this.mnuAddItem.Click += new System.EventHandler(this.mnuAddItem_Click);
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 1;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(248, 168);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.ButtonClick += new AxFlexCell.__Grid_ButtonClickEventHandler(this.axGrid1_ButtonClick_1);
			// 
			// frmDemo1
			// 
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(632, 453);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																																 this.axGrid1});
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(640, 480);
			this.Menu = this.mainMenu1;
			this.MinimumSize = new System.Drawing.Size(640, 480);
			this.Name = "frmDemo1";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo1";
			this.Resize += new System.EventHandler(this.frmDemo1_Resize);
			this.Load += new System.EventHandler(this.frmDemo1_Load);
			this.Load += new System.EventHandler(this.frmDemo1_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

        /// <summary>
        /// Runs before frmDemo1_Resize because it is attached to Load first, so the grid is
        /// configured before it is sized.
        /// </summary>
        private void frmDemo1_Load(object sender, System.EventArgs e)
        {
            axGrid1.Cols = 7;
            axGrid1.DisplayFocusRect = false;
            axGrid1.AllowUserResizing = false;
            axGrid1.Appearance = FlexCell.AppearanceConstants.Flat;
            axGrid1.ScrollBarStyle = FlexCell.AppearanceConstants.Flat;
            axGrid1.FixedRowColStyle = FlexCell.AppearanceConstants.Flat;

            axGrid1.BackColorFixed = System.Drawing.Color.FromArgb(90, 158, 214);
            axGrid1.BackColorFixedSel = System.Drawing.Color.FromArgb(110, 180, 230);
            axGrid1.BackColorBkg = System.Drawing.Color.FromArgb(90, 158, 214);
            axGrid1.BackColorScrollBar = System.Drawing.Color.FromArgb(231, 235, 247);
            axGrid1.BackColor1 = System.Drawing.Color.FromArgb(231, 235, 247);
            axGrid1.BackColor2 = System.Drawing.Color.FromArgb(239, 243, 255);
            axGrid1.GridColor = System.Drawing.Color.FromArgb(148, 190, 231);

            // Row 0 holds the captions, so each caption sits above the column whose editor type is
            // set just below.
            axGrid1.Cell(0, 1).Text = "TextBox";
            axGrid1.Cell(0, 2).Text = "ComboBox";
            axGrid1.Cell(0, 3).Text = "CheckBox";
            axGrid1.Cell(0, 4).Text = "Calendar";
            axGrid1.Cell(0, 5).Text = "Button";
            axGrid1.Cell(0, 6).Text = "HyperLink";

            axGrid1.Column(1).CellType = FlexCell.TypeConstants.cellTextBox;		//TextBox
            axGrid1.Column(2).CellType = FlexCell.TypeConstants.cellComboBox;		//ComboBox
            axGrid1.Column(3).CellType = FlexCell.TypeConstants.cellCheckBox;		//CheckBox
            axGrid1.Column(4).CellType = FlexCell.TypeConstants.cellCalendar;		//Calendar
            axGrid1.Column(5).CellType = FlexCell.TypeConstants.cellButton;		//Button
            axGrid1.Column(6).CellType = FlexCell.TypeConstants.cellHyperLink;		//Hyperlink
            axGrid1.Column(2).MaxLength = 4;
            axGrid1.Column(4).FormatString = "mm-dd-yyyy";
            // A width of 0 hides column 0, leaving only columns 1 to 6 visible.
            axGrid1.Column(0).Width = 0;
            axGrid1.Column(1).Width = 100;
            axGrid1.Column(2).Width = 100;
            axGrid1.Column(3).Width = 70;
            axGrid1.Column(4).Width = 100;
            axGrid1.Column(5).Width = 100;
            axGrid1.Column(6).Width = 140;

            // Colours column 6 blue from row 1 to the last row, using the row count the grid has
            // while Load runs.
            axGrid1.Range(1, 6, (axGrid1.Rows - 1), 6).ForeColor = System.Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue));

            // The combo list for column 2 uses Courier New, so the fixed-width codes line up in
            // the drop-down.
            axGrid1.ComboBox(2).Font.Name = "Courier New";
            axGrid1.ComboBox(2).AddItem("AAAA - 001");
            axGrid1.ComboBox(2).AddItem("AAAB - 002");
            axGrid1.ComboBox(2).AddItem("ABCC - 003");
            axGrid1.ComboBox(2).AddItem("ABCD - 004");
            axGrid1.ComboBox(2).AddItem("BAAA - 005");
            axGrid1.ComboBox(2).AddItem("BBCC - 006");
            axGrid1.ComboBox(2).AddItem("CABC - 007");
            axGrid1.ComboBox(2).AddItem("CABB - 008");
            axGrid1.ComboBox(2).AddItem("CBAA - 009");
            axGrid1.ComboBox(2).AddItem("DABC - 010");
        }

		/// <summary>
		/// Fills the client area with the grid, so the menu bar is not covered; it is also attached
		/// to Load so the grid is sized once on startup.
		/// </summary>
		private void frmDemo1_Resize(object sender, System.EventArgs e)
		{
			axGrid1.SetBounds(0,0, this.ClientRectangle.Width, this.ClientRectangle.Height);
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();		
		}



		private void mnuAddItem_Click(object sender, System.EventArgs e)
		{
			// Keeping only row 0 means repeated clicks replace the data instead of piling more
			// rows under it.
			axGrid1.Rows = 1;

			// Redrawing is turned off for the bulk add and the grid is refreshed once afterwards,
			// instead of repainting on each row.
			axGrid1.AutoRedraw = false;
			// i runs from 1 to 1999, adding 1999 rows, so the grid ends with 2000 rows counting
			// the header.
			for (int i=1;i<2000;i++)
			{
				// Each row is one tab-separated string holding six values.
				axGrid1.AddItem("Row " + i + "\tAAAA\t1\t2003-08-24\treadme.txt\thttp://www.sample-site.example" ,false);
 			}
			axGrid1.AutoRedraw = true;
			axGrid1.CtlRefresh();
			System.Windows.Forms.MessageBox.Show("OK." ,"FlexCell Grid C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		
		}

        /// <summary>
        /// e.row and e.col identify the button cell that was clicked; if the dialog is cancelled,
        /// the cell keeps its text.
        /// </summary>
        private void axGrid1_ButtonClick_1(object sender, AxFlexCell.__Grid_ButtonClickEvent e)
        {
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                axGrid1.Cell(e.row, e.col).Text = openFileDialog1.FileName;
            }
        }

	}
}
