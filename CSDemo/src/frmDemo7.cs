/*
 * Shows a price table in a grid whose Amount column is never stored but computed. frmDemo7_Load
 * sets the columns, value masks, locks and sort indicators, then fills eight rows with name,
 * vendor, unit price and quantity, leaving column 5 empty. The GetCellText handler supplies column
 * 5 as unit price times quantity. The CellChange handler refreshes that cell after a price or
 * quantity edit so the product is shown again. The form has a fixed 640 by 480 size and a File
 * menu whose only item closes it.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using FlexCell;

namespace CSDemo
{
	public class frmDemo7 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem menuItem2;
		private AxFlexCell.AxGrid axGrid1;

		private System.ComponentModel.Container components = null;

		public frmDemo7()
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
		/// MinimumSize equals MaximumSize, so the user cannot resize the form. Load also calls
		/// frmDemo7_Resize, which fits the grid to the client area once at start.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo7));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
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
				this.menuItem2});
			this.menuItem1.Text = "&File";
			// 
			// menuItem2
			// 
			this.menuItem2.Index = 0;
			this.menuItem2.Text = "E&xit";
			this.menuItem2.Click += new System.EventHandler(this.menuItem2_Click);
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(303, 207);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.CellChange += new AxFlexCell.__Grid_CellChangeEventHandler(this.axGrid1_CellChange);
			this.axGrid1.GetCellText += new AxFlexCell.__Grid_GetCellTextEventHandler(this.axGrid1_GetCellText);
			// 
			// frmDemo7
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
			this.Name = "frmDemo7";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo7";
			this.Resize += new System.EventHandler(this.frmDemo7_Resize);
			this.Load += new System.EventHandler(this.frmDemo7_Load);
			this.Load += new System.EventHandler(this.frmDemo7_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}

		private void menuItem2_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void frmDemo7_Load(object sender, System.EventArgs e)
		{
			// Sorting reorders rows, but both grid handlers test row numbers only, so whatever
			// lands in rows 1 to 8 still gets its own Amount.
			axGrid1.AllowUserSort =true ;
			axGrid1.AllowUserResizing =false ;
			axGrid1.DisplayFocusRect =false ;
			axGrid1.SelectionMode =FlexCell.SelectionModeContrants.cellSelectionByRow ;
			axGrid1.Cols =6 ;
			axGrid1.Column (1).UserSortIndicator=FlexCell.SortIndicatorConstants.cellSortIndicatorAscending;
			axGrid1.Column (2).UserSortIndicator=FlexCell.SortIndicatorConstants.cellSortIndicatorAscending;
			axGrid1.Column (3).UserSortIndicator=FlexCell.SortIndicatorConstants.cellSortIndicatorAscending;
			axGrid1.Column (4).UserSortIndicator=FlexCell.SortIndicatorConstants.cellSortIndicatorAscending;
			axGrid1.Column (5).UserSortIndicator=FlexCell.SortIndicatorConstants.cellSortIndicatorDescending;

			axGrid1.Column (0).Width =18;
			axGrid1.Column (1).Width=200 ;
			axGrid1.Column (2).Width =153 ;
			axGrid1.Column (3).Width =90 ;
			axGrid1.Column (4).Width =75 ;
			axGrid1.Column (5).Width =75 ;
			axGrid1.Column (3).Alignment =FlexCell.AlignmentConstants.cellRightCenter;
			axGrid1.Column (4).Alignment =FlexCell.AlignmentConstants.cellRightCenter;
			axGrid1.Column (5).Alignment =FlexCell.AlignmentConstants.cellRightCenter;

			// Unit price and amount show two decimals, and quantity has no DecimalLength set.
			axGrid1.Column (3).Mask  =FlexCell.MaskConstants.cellValue ; 
			axGrid1.Column (4).Mask  =FlexCell.MaskConstants.cellValue ;
			axGrid1.Column (5).Mask  =FlexCell.MaskConstants.cellValue ;
			axGrid1.Column (3).DecimalLength =2 ;
			axGrid1.Column (5).DecimalLength =2 ;
			// Locking name, company and amount leaves columns 3 and 4 as the editable data
			// columns, the two that feed the product.
			axGrid1.Column (1).Locked  =true ;
			axGrid1.Column (2).Locked  =true ;
			axGrid1.Column (5).Locked  =true ;
			axGrid1.Cell (0, 3).Alignment =FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Cell (0, 4).Alignment =FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Cell (0, 5).Alignment =FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Cell (0, 1).Text ="Component Name";  
			axGrid1.Cell (0, 2).Text ="Company";  
			axGrid1.Cell (0, 3).Text ="Unit Price"; 
			axGrid1.Cell (0, 4).Text ="Quantity";

			axGrid1.Cell (0, 5).Text ="Amount";

			// Rows 1 to 8 are filled here, matching the row range hard-coded in both grid
			// handlers. A row added here needs those ranges widened too.
			axGrid1.Cell (1, 1).Text ="FlexCell Grid Control";  
			axGrid1.Cell (1, 2).Text ="FlexCell Studio";  
			axGrid1.Cell (1, 3).Text ="99";  
			axGrid1.Cell (1, 4).Text ="1";  

			axGrid1.Cell (2, 1).Text ="Spread V6.0";  
			axGrid1.Cell (2, 2).Text ="FarPoint Technologies";  
			axGrid1.Cell (2, 3).Text ="592";  
			axGrid1.Cell (2, 4).Text ="1";  

			axGrid1.Cell (3, 1).Text ="VSFlexGrid Pro V8.0 Q4 2003";  
			axGrid1.Cell (3, 2).Text ="ComponentOne";  
			axGrid1.Cell (3, 3).Text ="389";  
			axGrid1.Cell (3, 4).Text ="1";  

			axGrid1.Cell (4, 1).Text ="True DBGrid Pro";  
			axGrid1.Cell (4, 2).Text ="ComponentOne";  
			axGrid1.Cell (4, 3).Text ="389";  
			axGrid1.Cell (4, 4).Text ="1";  

			axGrid1.Cell (5, 1).Text ="itGrid";  
			axGrid1.Cell (5, 2).Text ="it-partners.com";  
			axGrid1.Cell (5, 3).Text ="579";  
			axGrid1.Cell (5, 4).Text ="1";  

			axGrid1.Cell (6, 1).Text ="Janus GridEX";  
			axGrid1.Cell (6, 2).Text ="Janus Systems";  
			axGrid1.Cell (6, 3).Text ="320";  
			axGrid1.Cell (6, 4).Text ="1";  

			axGrid1.Cell (7, 1).Text ="#Grid V2.0";  
			axGrid1.Cell (7, 2).Text ="Data Dynamics";  
			axGrid1.Cell (7, 3).Text ="291";  
			axGrid1.Cell (7, 4).Text ="1";  

			axGrid1.Cell (8, 1).Text ="ExpressQuantumGrid Suite V4.5.1";  
			axGrid1.Cell (8, 2).Text ="Developer Express";  
			axGrid1.Cell (8, 3).Text ="341";  
			axGrid1.Cell (8, 4).Text ="1";  

			axGrid1.CtlRefresh();

		}

		private void frmDemo7_Resize(object sender, System.EventArgs e)
		{
			axGrid1.SetBounds(0,0,ClientRectangle.Width, ClientRectangle.Height);	
		}

		/// <summary>
		/// For rows 1 to 8 of column 5, the text is DoubleValue of column 3 times LongValue of
		/// column 4. For example, row 3 gives 389 * 1 = 389, written as "389". Other cells are left
		/// untouched.
		/// </summary>
		private void axGrid1_GetCellText(object sender, AxFlexCell.__Grid_GetCellTextEvent e)
		{
			if(e.row>=1 && e.row <=8 && e.col==5)
			{
				e.text = Convert.ToString(axGrid1.Cell(e.row,3).DoubleValue*axGrid1.Cell(e.row,4).LongValue) ;
				e.changed =true ;
			}
		}

		/// <summary>
		/// Only an edit to column 3 or 4 changes the product, so only then is the Amount cell on
		/// the same row refreshed.
		/// </summary>
		private void axGrid1_CellChange(object sender, AxFlexCell.__Grid_CellChangeEvent e)
		{
			if(e.row>=1 && e.row <=8)
			{
				if(e.col==3 || e.col==4)
				{
					axGrid1.Cell(e.row,5).Refresh() ;
				}
			}
		}
	}
}
