using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using FlexCell;

namespace CSDemo
{
	public class frmDemo3 : System.Windows.Forms.Form
	{
		//member variables
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private AxFlexCell.AxGrid axGrid1;
	
		//Utility function
		private void SetRowHeight(int Row1,int Row2,short Height)
		{
			// Repainting is off during the loop and refreshed once at the end, so the grid is not
			// redrawn once per row.
			axGrid1.AutoRedraw = false ;
			for (int i = Row1 ; i<=Row2 ; i++)
				axGrid1.set_RowHeight (i ,Height);
			axGrid1.AutoRedraw = true;
			axGrid1.CtlRefresh();
		}
		/// <summary>
		/// Required designer variable.
		/// </summary>
			
		private System.ComponentModel.Container components = null;
		
		public frmDemo3()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if(disposing)
			{
				if ( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo3));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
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
																					this.mnuQuit});
			this.mnuFile.Text = "&File";
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 0;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(168, 136);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.ClickEvent += new System.EventHandler(this.axGrid1_ClickEvent);
			this.axGrid1.ComboDropDown += new AxFlexCell.__Grid_ComboDropDownEventHandler(this.axGrid1_ComboDropDown);
			this.axGrid1.ButtonClick += new AxFlexCell.__Grid_ButtonClickEventHandler(this.axGrid1_ButtonClick);
			// 
			// frmDemo3
			// 
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(228, 353);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.axGrid1});
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(236, 380);
			this.Menu = this.mainMenu1;
			this.MinimumSize = new System.Drawing.Size(236, 380);
			this.Name = "frmDemo3";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Demo3";
			this.Resize += new System.EventHandler(this.frmDemo3_Resize);
			this.Load += new System.EventHandler(this.frmDemo3_Load);
			this.Load += new System.EventHandler(this.frmDemo3_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		//Events
		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void frmDemo3_Load(object sender, System.EventArgs e)
		{
			//This example is shows how to use the grid control to create a rudimentary "Property" Editor.
			axGrid1.AutoRedraw = false;

			//set the number of columns
			axGrid1.Cols = 4;
			//and rows.
			axGrid1.Rows = 22;
			//Hide the header rows
			axGrid1.set_RowHeight (0 ,0);
			//Hide the first column.
			axGrid1.Column(0).Width = 0;
			
			axGrid1.SelectionMode = FlexCell.SelectionModeContrants.cellSelectionFree ;
			axGrid1.DisplayFocusRect = false;
			axGrid1.ReadOnlyFocusRect = FlexCell.FocusrectConstants.Solid ;
			//no need for horizontal scrollbars
			axGrid1.ScrollBars = ScrollBarsConstants.cellScrollBarVertical;
			//set up how the grid is going to look - first, draw cell borders
			axGrid1.CellBorderColor = axGrid1.GridColor ;
			//and grid lines.
			axGrid1.GridColor = axGrid1.BackColor1;
			//Set up the cell borders inside the properties.
			// Rows 1 to 21 in columns 2 and 3 get a thin line on every edge and on both diagonals.
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellEdgeLeft  ,FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellEdgeTop   ,FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellEdgeRight ,FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellEdgeBottom,FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellDiagonalDown   ,FlexCell.LineStyleConstants.cellThin);
			axGrid1.Range (1,2,axGrid1.Rows -1 ,3).set_Borders (FlexCell.EdgeConstants.cellDiagonalUp   ,FlexCell.LineStyleConstants.cellThin);

			//For the sake of this example, we assume that our assembly is located in the same directory as the example.
			string sExeDir;
			// The +1 keeps the trailing backslash in sExeDir. With no backslash, iPosition is 0 and the
			// image names stay relative to the current directory.
			int iPosition = System.Reflection.Assembly.GetExecutingAssembly().Location.LastIndexOf ("\\")+1;
			sExeDir = System.Reflection.Assembly.GetExecutingAssembly().Location.Substring (0 ,iPosition);

			// Centring column 1 keeps the category images in the middle of that column.
			axGrid1.Range (1,1,axGrid1.Rows -1 ,1).Alignment = FlexCell.AlignmentConstants.cellCenterCenter  ;
			//add module level images to this grid.
			axGrid1.Images.Add (sExeDir+"Image1.bmp","Image1");
			axGrid1.Images.Add (sExeDir+"Image2.bmp","Image2");
		
			// Every category starts with "Image2", the expanded state the click handler expects.
			axGrid1.Cell (1,1).SetImage ("Image2");
			axGrid1.Cell (1,2).Text = "Appearance";
			axGrid1.Cell (1,2).Font.Bold = true;
			//Merge the "Appearance" cell.
			axGrid1.Range (1,2,1,3).Merge ();
			//we use the default Text cell type for Appearance, but we chenge the types of the cells 
			//we also use pickable list boxes, for the corresponding properties
			// Every dropdown cell needs a matching case in axGrid1_ComboDropDown, or its list
			// stays as it was.
			axGrid1.Cell (2,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			axGrid1.Cell (4,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			axGrid1.Cell (7,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			//We also use button cells for the colors and the picture.
			// Every button cell needs a matching case in axGrid1_ButtonClick, or clicking it
			// changes nothing.
			axGrid1.Cell (3,3).CellType  = FlexCell.TypeConstants.cellButton ;
			axGrid1.Cell (6,3).CellType  = FlexCell.TypeConstants.cellButton ;
			axGrid1.Cell (8,3).CellType  = FlexCell.TypeConstants.cellButton ;
			axGrid1.Cell (9,3).CellType  = FlexCell.TypeConstants.cellButton ;

			//Fill in the Appearance Categories
			axGrid1.Cell (2,2).Text = "Appearance" ;
			axGrid1.Cell (2,3).Text = "1 - 3D";
			axGrid1.Cell (3,2).Text = "BackColor" ;
			axGrid1.Cell (3,3).Text = "&HFFFFFF";
			axGrid1.Cell (4,2).Text = "BorderStyle" ;
			axGrid1.Cell (4,3).Text = "0 - None";
			axGrid1.Cell (5,2).Text = "Caption" ;
			axGrid1.Cell (5,3).Text = "Form1";
			axGrid1.Cell (6,2).Text = "FillColor" ;
			axGrid1.Cell (6,3).Text = "&HFFFFFF";
			axGrid1.Cell (7,2).Text = "FillStyle" ;
			axGrid1.Cell (7,3).Text = "0 - Solid";
			axGrid1.Cell (8,2).Text = "ForeColor" ;
			axGrid1.Cell (8,3).Text = "&H000000";
			axGrid1.Cell (9,2).Text = "Picture" ;
			axGrid1.Cell (9,3).Text = "Image1.bmp";
		
			//Behavior categories
			axGrid1.Cell (10,1).SetImage ("Image2");
			axGrid1.Cell (10,2).Text = "Behavior";
			axGrid1.Cell (10,2).Font.Bold = true;
			//Merge the "Behavior" cell.
			axGrid1.Range (10,2,10,3).Merge ();

			axGrid1.Cell (12,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			axGrid1.Cell (13,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			axGrid1.Cell (14,3).CellType  = FlexCell.TypeConstants.cellComboBox ;
			axGrid1.Cell (11,3).CellType  = FlexCell.TypeConstants.cellComboBox ;

			//Fill in the Behavior Categories
			axGrid1.Cell (11,2).Text = "AutoRedraw" ;
			axGrid1.Cell (11,3).Text = "False" ;
			axGrid1.Cell (12,2).Text = "ClipControls" ;
			axGrid1.Cell (12,3).Text = "True";
			axGrid1.Cell (13,2).Text = "Enabled" ;
			axGrid1.Cell (13,3).Text = "True";
			axGrid1.Cell (14,2).Text = "Visible" ;
			axGrid1.Cell (14,3).Text = "True";
			
			//Font category
			axGrid1.Cell (15,1).SetImage ("Image2");
			axGrid1.Cell (15,2).Text = "Font";
			axGrid1.Cell (15,2).Font.Bold = true;
			//Merge the "Font" cell.
			axGrid1.Range (15,2,15,3).Merge ();
			axGrid1.Cell (16,3).CellType = TypeConstants.cellButton ;
			axGrid1.Cell (16,2).Text = "Font" ;
			axGrid1.Cell (16,3).Text = "Tahoma";
			//Position category
			axGrid1.Cell (17,1).SetImage ("Image2");
			axGrid1.Cell (17,2).Text = "Position";
			axGrid1.Cell (17,2).Font.Bold = true;
			//Merge the "Position" cell.
			axGrid1.Range (17,2,17,3).Merge ();
			axGrid1.Cell (18,2).Text = "Height" ;
			//Height, Widht, Top, Left must be in Twips.
			axGrid1.Cell (18,3).Text = "2000";
			axGrid1.Cell (19,2).Text = "Left" ;
			axGrid1.Cell (19,3).Text = "280";
			axGrid1.Cell (20,2).Text = "Top" ;
			axGrid1.Cell (20,3).Text = "360";
			axGrid1.Cell (21,2).Text = "Width" ;
			axGrid1.Cell (21,3).Text = "3600";

			// The widths add up to 207 (18 + 80 + 109), which leaves room for the vertical
			// scrollbar in the fixed client width.
			axGrid1.Column (1).Width = 18;
			axGrid1.Column (2).Width  = 80;
			axGrid1.Column (3).Width  = 109;
			axGrid1.Column (1).Locked = true;
			axGrid1.Column (2).Locked = true;
			// The shared combobox is set up once here, and every dropdown cell uses it.
			axGrid1.ComboBox (0).Locked = true;
			//Match the font in the combobox to the font in the demo grid.
			axGrid1.ComboBox (0).Font.Name  = axGrid1.DefaultFont.Name ;
			axGrid1.ComboBox (0).Font.Size = 8;
			axGrid1.AutoRedraw = true;
			axGrid1.CtlRefresh();
		}

		private void frmDemo3_Resize(object sender, System.EventArgs e)
		{
			// The grid fills the client area. Because MinimumSize equals MaximumSize, the form
			// only changes size when it first appears.
			axGrid1.SetBounds (0 ,0 ,ClientRectangle.Width ,ClientRectangle.Height );
		}

		/// <summary>
		/// The image on a category row records its state: "Image2" means expanded, "Image1" means
		/// collapsed. Cells with any other image key, or none, are ignored.
		/// </summary>
		private void axGrid1_ClickEvent(object sender, System.EventArgs e)
		{
			//Expand/Collapse cetegories.
			//Function for collapsing subcategory on the click on an expanded category, and vice versa.
			//The function uses the image on the category cell to determine
			//what its values is. 
			if (axGrid1.ActiveCell.ImageKey  == "Image1")
			{
				// A collapsed category is expanded by restoring its rows to height 18, whatever
				// height they had before.
				axGrid1.ActiveCell.SetImage ("Image2");
				// Each category row owns a fixed block of rows: 1 owns 2-9, 10 owns 11-14, 15 owns
				// 16 and 17 owns 18-21. Both switches must change together if rows are moved.
				switch (axGrid1.ActiveCell.Row  )
				{
					// Row 16 is a property row with no category image, so it has nothing to
					// expand.
					case 16:
						break;
					case 1:
						SetRowHeight (2 ,9 ,18);
						break;
					case 10:
						SetRowHeight (11 ,14 ,18);
						break;
					case 15:
						SetRowHeight (16 ,16 ,18);
						break;
					case 17:
						SetRowHeight (18 ,21 ,18);
						break;
				}
			}
			else if (axGrid1.ActiveCell.ImageKey == "Image2")
			{
				// An expanded category is collapsed by setting its rows to height 0, which hides
				// them.
				axGrid1.ActiveCell.SetImage ("Image1");
                switch (axGrid1.ActiveCell.Row  )
                {
                    case 16:
                        break;
                    case 1:
                        SetRowHeight (2 ,9 ,0);
                        break;
                    case 10:
                        SetRowHeight (11 ,14 ,0);
                        break;
                    case 15:
                        SetRowHeight (16 ,16 ,0);
                        break;
                    case 17:
                        SetRowHeight (18 ,21 ,0);
                        break;
                }
			}
		}
  
		/// <summary>
		/// The new value is written to ActiveCell, so this relies on the clicked button cell being
		/// the active one.
		/// </summary>
		private void axGrid1_ButtonClick(object sender, AxFlexCell.__Grid_ButtonClickEvent e)
		{
			//In this function we set fixed sample values for the corresponding properties.
			switch (e.row)
			{
				case 3:
					axGrid1.ActiveCell.Text = "&HFFFFFF";
					break;
				case 6:
					axGrid1.ActiveCell.Text = "&HFFFFFF";
					break;
				case 8:
					axGrid1.ActiveCell.Text = "&H000000";
					break;
				case 9:
					axGrid1.ActiveCell.Text = "(None)";
					break;
				case 16:
					axGrid1.ActiveCell.Text = "Arial";
					break;
			}
		}

		/// <summary>
		/// ComboBox(0) is the one list shared by all dropdown cells, so it is filled for the row
		/// being opened.
		/// </summary>
		private void axGrid1_ComboDropDown(object sender, AxFlexCell.__Grid_ComboDropDownEvent e)
		{
			//Fill the dropdown lists with the corresponding values.
			switch(e.row)
			{
				case 2:
                    this.axGrid1.ComboBox(0).AddItem("0 - Flat");
                    this.axGrid1.ComboBox(0).AddItem("1 - 3D");
					break;
				case 4:
					this.axGrid1.ComboBox(0).AddItem("0 - None");
					this.axGrid1.ComboBox(0).AddItem("1 - Fixed Single");
					this.axGrid1.ComboBox(0).AddItem("2 - Sizable");
					this.axGrid1.ComboBox(0).AddItem("3 - Fixed Dialog");
					this.axGrid1.ComboBox(0).AddItem("4 - Fixed ToolWindow");
					this.axGrid1.ComboBox(0).AddItem("5 - Sizable ToolWindow");
					break;
				case 7:
					this.axGrid1.ComboBox(0).AddItem("0 - Solid");
					this.axGrid1.ComboBox(0).AddItem("1 - Transparent");
					break;
				// The four Behavior rows share the same True/False choices.
				case 11:
				case 12:
				case 13:
				case 14:
					this.axGrid1.ComboBox(0).AddItem("True");
                    this.axGrid1.ComboBox(0).AddItem("False");
					break;

			}
		}
	}
}
