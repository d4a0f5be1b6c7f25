/*
 * Edits a table schema in a FlexCell grid, where each data row describes one field by name, type,
 * length, Null flag and description. Load sets the column cell types, input masks, widths and the
 * type list, then adds sample rows. From then on, grid events keep the rows consistent. LeaveCell
 * rejects duplicate names and unlisted types, CellChange fills in a default length when the type
 * changes, EditRow keeps a spare row at the bottom, and MaskError explains rejected keys in the
 * masked columns.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	public class frmDemo4 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private AxFlexCell.AxGrid axGrid1;
		private System.ComponentModel.Container components = null;


		public frmDemo4()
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
		/// Load is subscribed twice, to frmDemo4_Load first and then to frmDemo4_Resize, so the
		/// grid is configured before it is stretched over the client area. The minimum and maximum
		/// sizes are both 640 by 480 and the maximize box is off, so the window stays one size.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo4));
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
			this.axGrid1.Size = new System.Drawing.Size(361, 249);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.MaskError += new AxFlexCell.__Grid_MaskErrorEventHandler(this.axGrid1_MaskError);
			this.axGrid1.EditRow += new AxFlexCell.__Grid_EditRowEventHandler(this.axGrid1_EditRow);
			this.axGrid1.CellChange += new AxFlexCell.__Grid_CellChangeEventHandler(this.axGrid1_CellChange);
			this.axGrid1.LeaveCell += new AxFlexCell.__Grid_LeaveCellEventHandler(this.axGrid1_LeaveCell);
			// 
			// frmDemo4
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
			this.Name = "frmDemo4";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo4";
			this.Resize += new System.EventHandler(this.frmDemo4_Resize);
			this.Load += new System.EventHandler(this.frmDemo4_Load);
			this.Load += new System.EventHandler(this.frmDemo4_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		
		/// <summary>
		/// Maps a type name from the column 2 list to the text written into the Length column.
		/// Matching is exact and case-sensitive, so the caller lower-cases the text first; for
		/// example "varchar" gives "50" and "int" gives "4".
		/// </summary>
		private String GetDefaultLength(String strType)
		{
			switch(strType)
			{
					
				case "bigint" : 
					return "8";
				case "binary" : 
					return "50";
				case "bit" : 
					return "1";
				case "char" : 
					return "10";
				case "datetime" : 
					return "8";
				case "decimal" : 
					return "9";
				case "float" : 
					return "8";
				case "image" : 
					return "16";
				case "int" : 
					return "4";
				case "money" : 
					return "8";
				case "nchar" : 
					return "10";
				case "ntext" : 
					return "16";
				case "numeric" : 
					return "9";
				case "nvarchar" : 
					return "50";
				case "real" : 
					return "4";
				case "smalldatetime" : 
					return "4";
				case "smallint" : 
					return "2";
				case "smallmoney" : 
					return "4";
				// This type has no fixed default, so the length is left empty, the same result as
				// an unrecognized name.
				case "sql_variant" : 
					return "";
				case "text" : 
					return "16";
				case "timestamp" : 
					return "8";
				case "tinyint" : 
					return "1";
				case "uniqueidentifier" : 
					return "16";
				case "varbinary" : 
					return "50";
				case "varchar" : 
					return "50";
				default: 
					return "";
				
			}
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}


		private void frmDemo4_Load(object sender, System.EventArgs e)
		{
			
			axGrid1.DisplayFocusRect = false;


			axGrid1.Cols = 6;
			// set column name
			axGrid1.Cell(0, 1).Text = "Field";
			axGrid1.Cell(0, 2).Text = "Type";
			axGrid1.Cell(0, 3).Text = "Length";
			axGrid1.Cell(0, 4).Text = "Null";
			axGrid1.Cell(0, 5).Text = "Description";



			// Set column format
			axGrid1.Column(1).CellType = 
				FlexCell.TypeConstants.cellTextBox;
            axGrid1.Column(2).CellType = 
				FlexCell.TypeConstants.cellComboBox;
            axGrid1.Column(3).CellType = 
				FlexCell.TypeConstants.cellTextBox;
            axGrid1.Column(4).CellType = 
				FlexCell.TypeConstants.cellCheckBox;
            axGrid1.Column(5).CellType = 
				FlexCell.TypeConstants.cellTextBox;


			// The masks limit keys to letters for the name and digits for the length. A rejected
			// key raises MaskError.
			axGrid1.Column(1).Mask = 
				FlexCell.MaskConstants.cellLetter;
			axGrid1.Column(2).Mask = 
				FlexCell.MaskConstants.cellNoMask;
			axGrid1.Column(3).Mask =
				FlexCell.MaskConstants.cellNumeric;
			// With no decimals and the MaxLength of 3 set below, a length can be at most 999.
			axGrid1.Column(3).DecimalLength = 0;
			

			axGrid1.Column(1).MaxLength = 16;
			axGrid1.Column(2).MaxLength = 16;
			axGrid1.Column(3).MaxLength = 3;
			


			axGrid1.Column(0).Width = 20;
			axGrid1.Column(1).Width = 140;
			axGrid1.Column(2).Width = 120;
			axGrid1.Column(3).Width = 80;
			axGrid1.Column(4).Width = 80;
			axGrid1.Column(5).Width = 170; 


			// Fill combobox of column2(type) 
			axGrid1.ComboBox(2).Clear();
			axGrid1.ComboBox(2).AddItem("bigint");
			axGrid1.ComboBox(2).AddItem("binary");
			axGrid1.ComboBox(2).AddItem("bit");
			axGrid1.ComboBox(2).AddItem("char");
			axGrid1.ComboBox(2).AddItem("datetime");
			axGrid1.ComboBox(2).AddItem("decimal");
			axGrid1.ComboBox(2).AddItem("float");
			axGrid1.ComboBox(2).AddItem("image");
			axGrid1.ComboBox(2).AddItem("int");
			axGrid1.ComboBox(2).AddItem("money");
			axGrid1.ComboBox(2).AddItem("nchar");
			axGrid1.ComboBox(2).AddItem("ntext");
			axGrid1.ComboBox(2).AddItem("numeric");
			axGrid1.ComboBox(2).AddItem("nvarchar");
			axGrid1.ComboBox(2).AddItem("real");
			axGrid1.ComboBox(2).AddItem("smalldatetime");
			axGrid1.ComboBox(2).AddItem("smallint");
			axGrid1.ComboBox(2).AddItem("smallmoney");
			axGrid1.ComboBox(2).AddItem("sql_variant");
			axGrid1.ComboBox(2).AddItem("text");
			axGrid1.ComboBox(2).AddItem("timestamp");
			axGrid1.ComboBox(2).AddItem("tinyint");
			axGrid1.ComboBox(2).AddItem("uniqueidentifier");
			axGrid1.ComboBox(2).AddItem("varbinary");
			axGrid1.ComboBox(2).AddItem("varchar");


			// Cutting the grid to one row leaves only the header row 0, so the sample rows land in
			// rows 1 to 9. Each string holds five tab-separated values for columns 1 to 5, with 0
			// or 1 for the Null check box.
			axGrid1.Rows = 1;
			
			axGrid1.AddItem("SupplierCode\tchar\t5\t0\tSupplier Code", false);
			axGrid1.AddItem("SupplierName\tvarchar\t50\t0\tSupplier Name", false);
			axGrid1.AddItem("Tel\tvarchar\t20\t1\tTel", false);
			axGrid1.AddItem("Fax\tvarchar\t20\t1\tFax", false);
			axGrid1.AddItem("Email\tvarchar\t30\t1\tEmail", false);
			axGrid1.AddItem("Quota\tmoney\t8\t1\tQuota", false);
			axGrid1.AddItem("LogUser\tvarchar\t16\t0\tOperator ID", false);
			axGrid1.AddItem("LogType\tchar\t1\t0\tModification Flag", false);
			axGrid1.AddItem("LogDateTime\tdatetime\t8\t0\tModification Date", false);
			
			axGrid1.Rows = 30;
		}

		private void frmDemo4_Resize(object sender, System.EventArgs e)
		{
			axGrid1.SetBounds(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height);    
		}

		private void axGrid1_MaskError(object sender, AxFlexCell.__Grid_MaskErrorEvent e)
		{
			switch (e.col)
			{
					case 1: 
					MessageBox.Show("Field name is limited to character and number only", 
						"FlexCell Grid Control C# Demo", 
						MessageBoxButtons.OK, MessageBoxIcon.Warning); 
				break;

					case 3: 
					MessageBox.Show("Length is limited to number only", 
						"FlexCell Grid Control C# Demo", 
						MessageBoxButtons.OK, MessageBoxIcon.Warning); 
				break;

			}
		}
		private void axGrid1_LeaveCell(object sender, AxFlexCell.__Grid_LeaveCellEvent e)
		{			
			// The trimmed, upper-cased name is compared with rows 1 to e.row - 1 and then with the
			// rows after e.row, so " email " clashes with "Email". An empty name skips the check.
			// On a clash, e.cancel is set and the handler returns before any defaults are filled
			// in.
			if (e.col == 1)
			{
				
				if (axGrid1.Cell(e.row, 1).Text.Trim().Length > 0)
				{
					string tmptext = axGrid1.Cell(e.row, 1).Text.Trim().ToUpper();
				
					for (int i = 1; i <= e.row - 1; i++ )
					{
						if (axGrid1.Cell(i, 1).Text.Trim().ToUpper() == tmptext)
						{
							MessageBox.Show("Field '" + axGrid1.Cell(e.row, 1).Text + "'  exists already.", 
								"FlexCell Grid Control C# Demo", 
							MessageBoxButtons.OK, MessageBoxIcon.Error); 
							e.cancel = true;
							return;

						}
					}
				

					for (int i = e.row + 1; i <= axGrid1.Rows - 1 ; i++)
					{
						if (axGrid1.Cell(i, 1).Text.Trim().ToUpper() == tmptext)
						{
							MessageBox.Show("Field '" + axGrid1.Cell(e.row, 1).Text + "'  exists already.", 
								"FlexCell Grid Control C# Demo", 
								MessageBoxButtons.OK, MessageBoxIcon.Error); 
							e.cancel = true;
							return;


						}
					}

				}
				
				// A named row with no type gets char, length 10 and Null checked, which agrees
				// with GetDefaultLength("char").
				if (axGrid1.Cell(e.row, 1).Text.Trim().Length > 0 && axGrid1.Cell(e.row, 2).Text.ToUpper().Length == 0)
				{
					axGrid1.Cell(e.row, 2).Text = "char";
					axGrid1.Cell(e.row, 3).Text = "10";
					axGrid1.Cell(e.row, 4).Text = "1";
				}


			}
			else if (e.col == 2)
			{

                // The check runs only when the row has a name or a type, so wholly blank rows can
                // be passed through. FindItem returns -1 when the trimmed text is not in the list.
                if (axGrid1.Cell(e.row, 1).Text.Length > 0 || axGrid1.Cell(e.row, 2).Text.Length > 0)
				{
					if ( axGrid1.ComboBox(2).FindItem(axGrid1.Cell(e.row, 2).Text.Trim(), 0, false) == -1)
					{
						MessageBox.Show("Input item must match with an item in the list.", 
							"FlexCell Grid Control C# Demo", 
							MessageBoxButtons.OK, MessageBoxIcon.Error); 
						e.cancel = true;
					}

				}
			}
		}

		private void axGrid1_EditRow(object sender, AxFlexCell.__Grid_EditRowEvent e)
		{
			// Editing the last row appends a blank one, so there is always a free row below the
			// data.
			if (e.row == axGrid1.Rows - 1){
				axGrid1.AddItem("", true);
			}

		}

		private void axGrid1_CellChange(object sender, AxFlexCell.__Grid_CellChangeEvent e)
		{
			// A type change overwrites any length already entered. For example, "VarChar" is
			// lower-cased and gives "50", and an unknown type leaves the length empty. Null is set
			// to 1 only when it is empty, so an explicit 0 is kept.
			if (e.col == 2)
			{
				axGrid1.Cell(e.row, 3).Text = 
					GetDefaultLength(axGrid1.Cell(e.row, 2).Text.ToLower());

				if (axGrid1.Cell(e.row, 4).Text.Length == 0)
				{
					axGrid1.Cell(e.row, 4).Text = "1";
				}

			}
		}

		
	}
}
