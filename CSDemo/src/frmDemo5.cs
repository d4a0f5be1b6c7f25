/*
 * Shows a six-month telephone cost table and three charts of the same data in one FlexCell grid,
 * with page setup and print preview. Load fills the table in rows 1 to 4 and reserves merged,
 * bordered blocks below it for a clustered column chart, a line chart and a 3-D clustered column
 * chart, each reading rows 2 to 4 of columns 1 to 7. It also colours values of 150 or more blue.
 * After that, CellChange marks edits to the table through mboolChanged, and LeaveCell recolours
 * the edited value and refreshes the grid once.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	public class frmDemo5 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private System.Windows.Forms.MenuItem menuItem1;
		private AxFlexCell.AxGrid axGrid1;
		private System.Windows.Forms.MenuItem mnuPageSetup;
		/// <summary>
		/// Set by CellChange for edits in rows up to 4, and cleared by LeaveCell when it refreshes
		/// the grid.
		/// </summary>
		private bool mboolChanged;
		private System.Windows.Forms.MenuItem mnuPrintPreview;
		private System.Windows.Forms.MenuItem menuItem2;
		private System.ComponentModel.Container components = null;


		public frmDemo5()
		{
			InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
					components.Dispose();
			}
			base.Dispose( disposing );
		}


		/// <summary>
		/// Load runs frmDemo5_Load and then frmDemo5_Resize, so the grid fills the maximized window
		/// once it is populated.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo5));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuPageSetup = new System.Windows.Forms.MenuItem();
			this.mnuPrintPreview = new System.Windows.Forms.MenuItem();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuFile,
																					  this.menuItem2});
			// 
			// mnuFile
			// 
			this.mnuFile.Index = 0;
			this.mnuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuPageSetup,
																					this.mnuPrintPreview,
																					this.menuItem1,
																					this.mnuQuit});
			this.mnuFile.Text = "&File";
			// 
			// mnuPageSetup
			// 
			this.mnuPageSetup.Index = 0;
			this.mnuPageSetup.Text = "Page &Setup...";
			this.mnuPageSetup.Click += new System.EventHandler(this.mnuPageSetup_Click);
			// 
			// mnuPrintPreview
			// 
			this.mnuPrintPreview.Index = 1;
			this.mnuPrintPreview.Text = "&Print Preview...";
			this.mnuPrintPreview.Click += new System.EventHandler(this.mnuPrintPreview_Click);
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 2;
			this.menuItem1.Text = "-";
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 3;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// 
			// menuItem2
			// 
			this.menuItem2.Index = 1;
			this.menuItem2.Text = "";
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(232, 136);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.ButtonClick += new AxFlexCell.__Grid_ButtonClickEventHandler(this.axGrid1_ButtonClick);
			this.axGrid1.CellChange += new AxFlexCell.__Grid_CellChangeEventHandler(this.axGrid1_CellChange);
			this.axGrid1.LeaveCell += new AxFlexCell.__Grid_LeaveCellEventHandler(this.axGrid1_LeaveCell);
			// 
			// frmDemo5
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(432, 289);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.axGrid1});
			this.Menu = this.mainMenu1;
			this.Name = "frmDemo5";
			this.Text = "Demo5";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.Resize += new System.EventHandler(this.frmDemo5_Resize);
			this.Load += new System.EventHandler(this.frmDemo5_Load);
			this.Load += new System.EventHandler(this.frmDemo5_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		


		private void frmDemo5_Load(object sender, System.EventArgs e)
		{
			// Redraw stays off while the sheet is built and is turned on again at the end,
			// followed by a single CtlRefresh.
			axGrid1.AutoRedraw = false;
			axGrid1.Rows = 40;
			axGrid1.Cols = 10;
			
			axGrid1.set_RowHeight(1, 30);

			axGrid1.Column(1).Width = 100;
			for (int i = 2; i <= 7; i++)			
			{
				axGrid1.Column(i).Width = 70;
			}

			 

			// Row 2 holds the month headings, rows 3 and 4 hold the two cost series, and column 1
			// holds the labels. This is the layout that the chart data range 2,1 to 4,7 reads.
			axGrid1.Cell(1, 1).Text = "Telephone Expenditure Statistics";
			axGrid1.Cell(2, 1).Text = "Month";
			axGrid1.Cell(3, 1).Text = "Call Fee";
			axGrid1.Cell(4, 1).Text = "Internet Charge";
			axGrid1.Cell(2, 2).Text = "Jan";
			axGrid1.Cell(2, 3).Text = "Feb";
			axGrid1.Cell(2, 4).Text = "Mar";
			axGrid1.Cell(2, 5).Text = "Apr";
			axGrid1.Cell(2, 6).Text = "May";
			axGrid1.Cell(2, 7).Text = "Jun";
			axGrid1.Cell(3, 2).Text = "198";
			axGrid1.Cell(3, 3).Text = "128";
			axGrid1.Cell(3, 4).Text = "156";
			axGrid1.Cell(3, 5).Text = "156";
			axGrid1.Cell(3, 6).Text = "98";
			axGrid1.Cell(3, 7).Text = "100";
			axGrid1.Cell(4, 2).Text = "50";
			axGrid1.Cell(4, 3).Text = "86";
			axGrid1.Cell(4, 4).Text = "160";
			axGrid1.Cell(4, 5).Text = "136";
			axGrid1.Cell(4, 6).Text = "190";
			axGrid1.Cell(4, 7).Text = "196";
			
			
			// Each chart sits in a merged block of 10 rows by 7 columns anchored at its top-left
			// cell, and the later Chart calls find the chart by that same cell.
			axGrid1.Range(6, 1, 15, 7).Merge();
			axGrid1.Range(6, 1, 15, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(6, 1, 15, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeRight, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(6, 1, 15, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, 
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range(6, 1, 15, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeTop, 
				FlexCell.LineStyleConstants.cellThin);
			
			axGrid1.AddChart(6, 1);
			// Only this chart sets PlotBy to rows; the line and 3-D charts leave it unset.
			axGrid1.Chart(6, 1).PlotBy = 
				FlexCell.PlotTypeConstants.cellRows;
			axGrid1.Chart(6, 1).SetDataSource(2, 1, 
				4, 7);
			axGrid1.Chart(6, 1).ChartType = 
				FlexCell.ChartTypeConstants.cellColumnClustered;
			axGrid1.Chart(6, 1).DisplayDataLabels = true;
			axGrid1.Chart(6, 1).ScaleFont = false;
			

			(axGrid1.Range(17, 1, 26, 7)as FlexCell.Range).Merge();
			(axGrid1.Range(17, 1, 26, 7)as FlexCell.Range).set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(17, 1, 26, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeRight, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(17, 1, 26, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, 
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range(17, 1, 26, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeTop, 
				FlexCell.LineStyleConstants.cellThin);
			
			axGrid1.AddChart(17, 1);
			axGrid1.Chart(17, 1).SetDataSource(2, 1, 
				4, 7);
			axGrid1.Chart(17, 1).ChartType = 
				FlexCell.ChartTypeConstants.cellLine;
			axGrid1.Chart(17, 1).ScaleFont = false;
			

			axGrid1.Range(28, 1, 37, 7).Merge();
			axGrid1.Range(28, 1, 37, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(28, 1, 37, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeRight, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(28, 1, 37, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, 
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range(28, 1, 37, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeTop, 
				FlexCell.LineStyleConstants.cellThin);
			
			axGrid1.AddChart(28, 1);
			axGrid1.Chart(28, 1).SetDataSource(2, 1, 
				4, 7);
			axGrid1.Chart(28, 1).ChartType = 
				FlexCell.ChartTypeConstants.cell3DColumnClustered;
			axGrid1.Chart(28, 1).DisplayDataLabels = true;
			axGrid1.Chart(28, 1).ScaleFont = false;
			
			
			
			axGrid1.Cell(1, 1).Font.Size = 11;
			
			axGrid1.Range(1, 1, 1, 7).Merge();
			axGrid1.Range(1, 1, 2, 7).Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Range(3, 1, 4, 1).Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Range(3, 2, 4, 7).Alignment = FlexCell.AlignmentConstants.cellRightCenter;
			// Each Color is passed through ColorTranslator.ToOle and Convert.ToUInt32 to give the
			// unsigned value assigned to the grid's colour properties.
			axGrid1.Range(2, 1, 2, 7).BackColor = Convert.ToUInt32(ColorTranslator.ToOle(Color.Yellow));
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeRight,
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeBottom,
				FlexCell.LineStyleConstants.cellThin); 
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellEdgeTop, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellInsideVertical, 
				FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range(1, 1, 4, 7).set_Borders(FlexCell.EdgeConstants.cellInsideHorizontal, 
				FlexCell.LineStyleConstants.cellThin);
			
			// Colours the seeded values: 198, 156, 160, 190 and 196 turn blue, while 128 or 98
			// keep the default colour. Convert.ToInt32 relies on every one of these twelve cells
			// holding digits, as all the seeded values do.
			for (int i = 3; i <= 4; i++)
			{
				for (int j = 2; j <= 7; j++)
				{

					if (Convert.ToInt32(axGrid1.Cell(i, j).Text) >= 150)
					{
						axGrid1.Cell(i, j).ForeColor = Convert.ToUInt32(ColorTranslator.ToOle(Color.Blue));
					}
				
				}

			}

			
			axGrid1.PageSetup.CenterHorizontally = true;
			// 37 rows and 7 columns reach the bottom of the last chart block at row 37 and the
			// right edge of every block at column 7.
			axGrid1.PageSetup.PrintRows = 37;
			axGrid1.PageSetup.PrintColumns = 7;
			axGrid1.AutoRedraw = true;
			
			axGrid1.CtlRefresh();

		}

		private void frmDemo5_Resize(object sender, System.EventArgs e)
		{
			axGrid1.SetBounds(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height);    
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void mnuPrintPreview_Click(object sender, System.EventArgs e)
		{
			axGrid1.PrintPreview(40);
		}

		private void axGrid1_ButtonClick(object sender, AxFlexCell.__Grid_ButtonClickEvent e)
		{

		}

		
		private void mnuPageSetup_Click(object sender, System.EventArgs e)
		{
			frmPageSetup frm = new frmPageSetup();
			// The grid is handed to the dialog through its mGrid field before ShowDialog blocks
			// until the dialog closes.
			frm.mGrid = axGrid1;
			frm.ShowDialog(); 
		}

		private void axGrid1_LeaveCell(object sender, AxFlexCell.__Grid_LeaveCellEvent e)
		{
			// Re-checks an edited value cell. Text that parses to 150 or more turns blue; anything
			// else, including non-numeric or empty text, turns black.
			if (e.row >= 3 && e.row <= 4 && e.col >= 2 && e.col <= 7 )
			{
				int value;
				if (int.TryParse(axGrid1.Cell(e.row, e.col).Text, out value) && value >= 150)
				{
					axGrid1.Cell(e.row, e.col).ForeColor = Convert.ToUInt32(ColorTranslator.ToOle(Color.Blue));
				}
				else
				{
					axGrid1.Cell(e.row, e.col).ForeColor = Convert.ToUInt32(ColorTranslator.ToOle(Color.Black));
				}
			}

			// Refreshes once per edited table cell. The flag is true only after CellChange, so
			// leaving an unchanged cell does not trigger a refresh.
			if (e.row <= 4)
			{
				if (mboolChanged)
				{
					mboolChanged = false;
					axGrid1.CtlRefresh();
				}
			}

		}

		private void axGrid1_CellChange(object sender, AxFlexCell.__Grid_CellChangeEvent e)
		{
			if (e.row <= 4)
				mboolChanged = true;
		}
	}
}
