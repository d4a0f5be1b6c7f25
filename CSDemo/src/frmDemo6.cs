/*
 * Builds a read-only, printable sheet in a grid control: a merged title row, a large image beside
 * wrapped text, and a bordered table of entries marked with icons. InitializeComponent creates the
 * grid and a File menu and wires Load to both frmDemo6_Load and frmDemo6_Resize, so the grid is
 * filled and then sized to the client area when the form first appears. frmDemo6_Load registers
 * three image files by key and places them in cells by that key. It then restores redraw and ends
 * with a refresh.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.ComponentModel;
using System.Windows.Forms;

using FlexCell;

namespace CSDemo
{
	public class frmDemo6 : System.Windows.Forms.Form
	{
		private AxFlexCell.AxGrid axGrid1;
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem mnuPrintPreview;
		private System.Windows.Forms.MenuItem menuItem5;
		private System.Windows.Forms.MenuItem mnuQuit;


		private System.ComponentModel.Container components = null;

		public frmDemo6()
		{
			InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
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
		/// Load is subscribed to frmDemo6_Load first and frmDemo6_Resize second, and handlers run
		/// in that order, so the grid is filled before it is stretched over the maximized client
		/// area.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo6));
			this.axGrid1 = new AxFlexCell.AxGrid();
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.mnuPrintPreview = new System.Windows.Forms.MenuItem();
			this.menuItem5 = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(296, 168);
			this.axGrid1.TabIndex = 0;
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.menuItem1});
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.mnuPrintPreview,
				this.menuItem5,
				this.mnuQuit});
			this.menuItem1.Text = "&File";
			// 
			// mnuPrintPreview
			// 
			this.mnuPrintPreview.Index = 0;
			this.mnuPrintPreview.Text = "&Print Preview...";
			this.mnuPrintPreview.Click += new System.EventHandler(this.mnuPrintPreview_Click);
			// 
			// menuItem5
			// 
			this.menuItem5.Index = 1;
			this.menuItem5.Text = "-";
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 2;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// 
			// frmDemo6
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(392, 225);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.axGrid1});
			this.Menu = this.mainMenu1;
			this.Name = "frmDemo6";
			this.Text = "Demo6";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.Resize += new System.EventHandler(this.frmDemo6_Resize);
			this.Load += new System.EventHandler(this.frmDemo6_Load);
			this.Load += new System.EventHandler(this.frmDemo6_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}

		private void mnuPrintPreview_Click(object sender, System.EventArgs e)
		{
			axGrid1.PrintPreview(75);	

		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();	

		}

		private void frmDemo6_Load(object sender, System.EventArgs e)
		{
			// Redraw stays off while every cell below is set and is switched back on only at the
			// end, just before CtlRefresh.
			axGrid1.AutoRedraw =false ;
			// The content below uses columns 1 to 3, and row 0 holds the header letters.
			axGrid1.Cols = 4 ;
			axGrid1.ReadOnlyFocusRect =FlexCell.FocusrectConstants.Solid ;
			axGrid1.DisplayRowIndex =true ;
			axGrid1.GridColor =System.Drawing.Color.White ;
			axGrid1.PageSetup .CenterHorizontally =true ;
			axGrid1.PageSetup .LeftMargin =1 ;
			axGrid1.PageSetup .RightMargin =1 ;
			// Row 1 holds the 16-point merged title and row 3 holds the image and the wrapped
			// text. Rows 2 and 4 keep the default height and leave gaps.
			axGrid1.set_RowHeight(1,50);
			axGrid1.set_RowHeight(3,160);

			axGrid1.Column (1).Width =140 ;
			axGrid1.Column (2).Width =20 ;
			axGrid1.Column (3).Width =450 ;
			// Header
			axGrid1.Cell (0, 1).Text ="A";
			axGrid1.Cell (0, 2).Text ="B";
			axGrid1.Cell (0, 3).Text ="C";

			axGrid1.Cell (1, 1).Text ="A grid with excellent picture and text";
			axGrid1.Cell (1, 1).Alignment =FlexCell.AlignmentConstants.cellCenterCenter ;
			axGrid1.Cell (1, 1).Font.Size =16 ;
			axGrid1.Cell (1, 1).Font.Bold =true ;
			axGrid1.Range (1, 1, 1, 3).Merge();  

			// Create images
			string strAppPath;
			// Cuts the running assembly's path after its last backslash, so file names can be
			// appended directly. For example, "C:\Demo\app.exe" gives 7 + 1 = 8 and strAppPath
			// "C:\Demo\". With no backslash the index is 0 and strAppPath is empty.
			int iIndex=Assembly.GetExecutingAssembly().Location.LastIndexOf("\\")+1;
			strAppPath=Assembly.GetExecutingAssembly().Location.Substring(0,iIndex);


			// The second argument is the key that the SetImage calls below use, so a renamed key
			// must change in both places.
			axGrid1.Images.Add (strAppPath + "sample.gif", "sample");
			axGrid1.Images.Add (strAppPath + "property.gif", "property");
			axGrid1.Images.Add (strAppPath + "method.gif", "method");
			// Show in cell
			axGrid1.Cell (3, 1).SetImage("sample");
			// Merging columns 1 and 2 of row 3 gives the image 140 + 20 = 160 of width, beside the
			// 450-wide text column.
			axGrid1.Range (3, 1, 3, 2).Merge(); 
			
			axGrid1.Cell (3, 3).WrapText =true;
			axGrid1.Cell (3, 3).Alignment =FlexCell.AlignmentConstants.cellLeftCenter;
            axGrid1.Cell(3, 3).Text = "    Since V2.18, FlexCell Grid Control provides image cell. Using this new feature, you can create a grid with excellent picture and text easily.\n\n    The alignment of the image in a cell can be changed by setting Alignment Property of the cell. If the horizontal alignment type of the cell is General, the image will zoom automatically according to the cell width to fill up the cell horizontally. If the vertical alignment type of the cell is General, the image will zoom automatically according to the cell height to fill up the cell vertically.\n\n    This example program is to demonstrate how to set image for cell. If you are using FlexCell grid designer, you can work out a same grid without any programming.";
			axGrid1.Cell (5, 1).Font.Bold =true ;
			axGrid1.Cell (5, 1).Text ="Related programming interfaces";
			axGrid1.Cell (6, 1).Text ="Object name";
			axGrid1.Cell (6, 2).Text ="Programming interface";
			axGrid1.Range (6, 2, 6, 3).Merge() ;
			// BackColor is given an unsigned OLE colour, so the colour goes through
			// ColorTranslator.ToOle: grey 240,240,240 becomes 0xF0F0F0, which is 15790320.
			axGrid1.Range (6, 1, 6, 3).BackColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(Color.FromArgb(240,240,240))) ;
			// Content
			axGrid1.Cell (7, 1).Text ="Grid";
			// Column 2 holds only an icon, the "property" or "method" image for the entry named in
			// column 3.
			axGrid1.Cell (7, 2).SetImage("property");
			axGrid1.Cell (7, 3).Text ="Images";

			axGrid1.Cell (8, 1).Text ="Images";
			axGrid1.Cell (8, 2).SetImage("method");
			axGrid1.Cell (8, 3).Text ="Add";

			axGrid1.Cell (9, 1).Text ="Images";
			axGrid1.Cell (9, 2).SetImage("method");
			axGrid1.Cell (9, 3).Text ="Count";

			axGrid1.Cell (10, 1).Text ="Images";
			axGrid1.Cell (10, 2).SetImage("method");
			axGrid1.Cell (10, 3).Text ="Item";

			axGrid1.Cell (11, 1).Text ="Images";
			axGrid1.Cell (11, 2).SetImage("method");
			axGrid1.Cell (11, 3).Text ="Remove";

			axGrid1.Cell (12, 1).Text ="Image";
			axGrid1.Cell (12, 2).SetImage("property");
			axGrid1.Cell (12, 3).Text ="Key";

			axGrid1.Cell (13, 1).Text ="Image";
			axGrid1.Cell (13, 2).SetImage("property");
			axGrid1.Cell (13, 3).Text ="Picture";

			axGrid1.Cell (14, 1).Text ="Cell";
			axGrid1.Cell (14, 2).SetImage("method");
			axGrid1.Cell (14, 3).Text ="SetImage";

			axGrid1.Cell (15, 1).Text ="Cell";
			axGrid1.Cell (15, 2).SetImage("property");
			axGrid1.Cell (15, 3).Text ="ImageKey";


			axGrid1.Range (7, 1, 15, 3).FontName  = "Tahoma";
			axGrid1.Range (7, 1, 15, 3).FontSize  = 8 ;

			axGrid1.Range (7, 2, 15, 2).Alignment =FlexCell.AlignmentConstants.cellCenterCenter; 

			// All four edges are set on a range that covers the grey header row 6 and the nine
			// entry rows 7 to 15.
			axGrid1.Range (6, 1, 15, 3).set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, 
				FlexCell.LineStyleConstants.cellThin);     
			axGrid1.Range (6, 1, 15, 3).set_Borders(FlexCell.EdgeConstants.cellEdgeTop, 
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range (6, 1, 15, 3).set_Borders(FlexCell.EdgeConstants.cellEdgeRight, 
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range (6, 1, 15, 3).set_Borders (FlexCell.EdgeConstants.cellEdgeBottom, 
				FlexCell.LineStyleConstants.cellThin); 

			// Read-only is set only after all content is written, and redraw comes back last so
			// CtlRefresh draws the finished sheet.
			axGrid1.ReadOnly =true ;
			axGrid1.AutoRedraw =true ;
			axGrid1.CtlRefresh();
		}

		private void frmDemo6_Resize(object sender, System.EventArgs e)
		{
			// Fills the whole client area with the grid. This runs on every resize and once more
			// on Load.
			axGrid1.SetBounds(0,0,ClientRectangle.Width, ClientRectangle.Height) ;
		
		}
	}
}
