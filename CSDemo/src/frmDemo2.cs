/*
 * Hosts the FlexCell ActiveX grid in a fixed-size Windows Forms window and drives it entirely from
 * the File and Edit menus. InitializeComponent builds both menus, wires each item to a handler and
 * restores the grid's state from resources. On Load the grid gets its display and page setup
 * defaults, the sample captions get the assembly's directory, and the grid is stretched over the
 * client area. File handlers call the grid's open, save, export, XML and print methods and report
 * selected outcomes in message boxes. Edit handlers set properties or call methods on
 * axGrid1.Selection, or change the row and column counts through a validated input dialog. The
 * form keeps three pieces of shared state: the grid, one reused colour dialog, and the application
 * directory prefix.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using FlexCell;

namespace CSDemo
{
	/// <summary>
	/// This form hosts the FlexCell grid. The File menu holds file, export, print and sample
	/// commands, and the Edit menu holds formatting and structure commands. Every Edit command acts
	/// on the grid's current Selection.
	/// </summary>
	public class frmDemo2 : System.Windows.Forms.Form
	{
		/// <summary>
		/// Root of the menu bar. InitializeComponent adds mnuFile and mnuOperate to it and assigns
		/// it to the form's Menu property.
		/// </summary>
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		/// <summary>
		/// menuItem38 through menuItem46 are the Size submenu entries, with captions 8, 9, 10, 12,
		/// 14, 16, 18, 24 and 36, in that order.
		/// </summary>
		private System.Windows.Forms.MenuItem menuItem38;
		private System.Windows.Forms.MenuItem menuItem39;
		private System.Windows.Forms.MenuItem menuItem40;
		private System.Windows.Forms.MenuItem menuItem41;
		private System.Windows.Forms.MenuItem menuItem42;
		private System.Windows.Forms.MenuItem menuItem43;
		private System.Windows.Forms.MenuItem menuItem44;
		private System.Windows.Forms.MenuItem menuItem45;
		private System.Windows.Forms.MenuItem menuItem46;
		/// <summary>
		/// menuItem47, menuItem50, menuItem62, menuItem65, menuItem68, menuItem72, menuItem75 and
		/// menuItem1 are Edit menu separators with the caption "-" and no handlers.
		/// </summary>
		private System.Windows.Forms.MenuItem menuItem47;
		private System.Windows.Forms.MenuItem menuItem50;
		private System.Windows.Forms.MenuItem menuItem62;
		private System.Windows.Forms.MenuItem menuItem65;
		private System.Windows.Forms.MenuItem menuItem68;
		private System.Windows.Forms.MenuItem menuItem72;
		private System.Windows.Forms.MenuItem menuItem75;
		/// <summary>
		/// menuItem11, menuItem78, menuItem79 and menuItem4 are File menu separators with the
		/// caption "-" and no handlers.
		/// </summary>
		private System.Windows.Forms.MenuItem menuItem11;
		private System.Windows.Forms.MenuItem menuItem78;
		private System.Windows.Forms.MenuItem menuItem79;
		/// <summary>
		/// Holds the Edit menu (caption &amp;Edit), not an operations menu separate from it.
		/// </summary>
		private System.Windows.Forms.MenuItem mnuOperate;
		private System.Windows.Forms.MenuItem mnuNew;
		private System.Windows.Forms.MenuItem mnuOpen;
		private System.Windows.Forms.MenuItem mnuSave;
		private System.Windows.Forms.MenuItem mnuExportHTML;
		private System.Windows.Forms.MenuItem mnuExportToExcel;
		private System.Windows.Forms.MenuItem mnuPageSetup;
		private System.Windows.Forms.MenuItem mnuPrintPreview;
		private System.Windows.Forms.MenuItem mnuPrint;
		private System.Windows.Forms.MenuItem mnuSetTextColor;
		private System.Windows.Forms.MenuItem mnuSetBkColor;
		private System.Windows.Forms.MenuItem mnuSetAlignment;
		private System.Windows.Forms.MenuItem mnuSetAlignment_LeftTop;
		private System.Windows.Forms.MenuItem mnuSetAlignment_LeftCenter;
		private System.Windows.Forms.MenuItem mnuSetAlignment_LeftBottom;
		private System.Windows.Forms.MenuItem mnuSetAlignment_CenterTop;
		private System.Windows.Forms.MenuItem mnuSetAlignment_CenterCenter;
		private System.Windows.Forms.MenuItem mnuSetAlignment_CenterBottom;
		private System.Windows.Forms.MenuItem mnuSetAlignment_RightTop;
		private System.Windows.Forms.MenuItem mnuSetAlignment_RightCenter;
		private System.Windows.Forms.MenuItem mnuSetAlignment_RightBottom;
		private System.Windows.Forms.MenuItem mnuSetFont;
		private System.Windows.Forms.MenuItem mnuSetFontName;
		private System.Windows.Forms.MenuItem mnuSetFontSize;
		private System.Windows.Forms.MenuItem mnuSetFontBold;
		private System.Windows.Forms.MenuItem mnuSetFontItalic;
		private System.Windows.Forms.MenuItem mnuSetFontUnderline;
		private System.Windows.Forms.MenuItem mnuSetFontName_Arial;
		private System.Windows.Forms.MenuItem mnuSetFontName_Courier;
		private System.Windows.Forms.MenuItem mnuSetFontName_CourierNew;
		private System.Windows.Forms.MenuItem mnuSetFontName_Tahoma;
		private System.Windows.Forms.MenuItem mnuSetFontName_TimesNewRoman;
		private System.Windows.Forms.MenuItem mnuSetFontName_Verdana;
		private System.Windows.Forms.MenuItem mnuSetWrapText;
		private System.Windows.Forms.MenuItem mnuCancelWrapText;
		private System.Windows.Forms.MenuItem mnuSetBorder_Top;
		private System.Windows.Forms.MenuItem mnuSetBorder_Bottom;
		private System.Windows.Forms.MenuItem mnuSetBorder_Left;
		private System.Windows.Forms.MenuItem mnuSetBorder_Right;
		private System.Windows.Forms.MenuItem mnuSetBorder_InsideHorizontal;
		private System.Windows.Forms.MenuItem mnuSetBorder_InsideVertical;
		private System.Windows.Forms.MenuItem mnuSetBorder_Inside;
		private System.Windows.Forms.MenuItem mnuSetBorder_OuterThin;
		private System.Windows.Forms.MenuItem mnuSetBorder_OuterThick;
		private System.Windows.Forms.MenuItem mnuCancelBorder;
		private System.Windows.Forms.MenuItem mnuMerge;
		private System.Windows.Forms.MenuItem mnuUnMerge;
		private System.Windows.Forms.MenuItem mnuLock;
		private System.Windows.Forms.MenuItem mnuUnLock;
		private System.Windows.Forms.MenuItem mnuClearAll;
		private System.Windows.Forms.MenuItem mnuClearFormat;
		private System.Windows.Forms.MenuItem mnuClearText;
		private System.Windows.Forms.MenuItem mnuDeleteByRow;
		private System.Windows.Forms.MenuItem mnuDeleteByCol;
		private System.Windows.Forms.MenuItem mnuSetRows;
		private System.Windows.Forms.MenuItem mnuSetCols;
		/// <summary>
		/// One dialog instance serves both the text colour and background colour commands. Its
		/// Color property therefore starts from the last colour picked in either of them.
		/// </summary>
		private System.Windows.Forms.ColorDialog colorDialog1;

		/// <summary>
		/// Directory of the running assembly, including its trailing backslash. It stays null until
		/// frmDemo2_Load sets it, and the two sample handlers prepend it to the file names.
		/// </summary>
		private string mstrAppPath;
		private System.Windows.Forms.MenuItem menuItem1;
		/// <summary>
		/// menuItem2 and menuItem3 are the Insert Row and Insert Column commands on the Edit menu.
		/// </summary>
		private System.Windows.Forms.MenuItem menuItem2;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem mnuOpenSample1;
		private System.Windows.Forms.MenuItem mnuOpenSample2;
		/// <summary>
		/// Target of most handlers in this form. Its initial state is restored from the OcxState
		/// resource in InitializeComponent, before Load changes any settings.
		/// </summary>
		private AxFlexCell.AxGrid axGrid1;
		/// <summary>
		/// menuItem5 is Export To XML and menuItem6 is Load From XML, both on the File menu.
		/// </summary>
		private System.Windows.Forms.MenuItem menuItem4;
		private System.Windows.Forms.MenuItem menuItem5;
		private System.Windows.Forms.MenuItem menuItem6;
		/// <summary>
		/// Parent of the nine border submenu items. Remove Cell Borders sits next to it on the Edit
		/// menu rather than inside it.
		/// </summary>
		private System.Windows.Forms.MenuItem mnuSetCellBorders;
		
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// InitializeComponent must run first, because every handler assumes the grid, the menus
		/// and the dialog already exist.
		/// </summary>
		public frmDemo2()
		{
			// Required for Windows Form Designer support
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Managed components are released only on an explicit Dispose. When called from the
			// finalizer, only the base class cleanup runs.
			if( disposing )
			{
				if (components != null) 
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo2));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuNew = new System.Windows.Forms.MenuItem();
			this.mnuOpen = new System.Windows.Forms.MenuItem();
			this.mnuSave = new System.Windows.Forms.MenuItem();
			this.menuItem11 = new System.Windows.Forms.MenuItem();
			this.mnuExportHTML = new System.Windows.Forms.MenuItem();
			this.mnuExportToExcel = new System.Windows.Forms.MenuItem();
			this.menuItem5 = new System.Windows.Forms.MenuItem();
			this.menuItem6 = new System.Windows.Forms.MenuItem();
			this.menuItem78 = new System.Windows.Forms.MenuItem();
			this.mnuPageSetup = new System.Windows.Forms.MenuItem();
			this.mnuPrintPreview = new System.Windows.Forms.MenuItem();
			this.mnuPrint = new System.Windows.Forms.MenuItem();
			this.menuItem79 = new System.Windows.Forms.MenuItem();
			this.mnuOpenSample1 = new System.Windows.Forms.MenuItem();
			this.mnuOpenSample2 = new System.Windows.Forms.MenuItem();
			this.menuItem4 = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.mnuOperate = new System.Windows.Forms.MenuItem();
			this.mnuSetTextColor = new System.Windows.Forms.MenuItem();
			this.mnuSetBkColor = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_LeftTop = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_LeftCenter = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_LeftBottom = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_CenterTop = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_CenterCenter = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_CenterBottom = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_RightTop = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_RightCenter = new System.Windows.Forms.MenuItem();
			this.mnuSetAlignment_RightBottom = new System.Windows.Forms.MenuItem();
			this.mnuSetFont = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_Arial = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_Courier = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_CourierNew = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_Tahoma = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_TimesNewRoman = new System.Windows.Forms.MenuItem();
			this.mnuSetFontName_Verdana = new System.Windows.Forms.MenuItem();
			this.mnuSetFontSize = new System.Windows.Forms.MenuItem();
			this.menuItem38 = new System.Windows.Forms.MenuItem();
			this.menuItem39 = new System.Windows.Forms.MenuItem();
			this.menuItem40 = new System.Windows.Forms.MenuItem();
			this.menuItem41 = new System.Windows.Forms.MenuItem();
			this.menuItem42 = new System.Windows.Forms.MenuItem();
			this.menuItem43 = new System.Windows.Forms.MenuItem();
			this.menuItem44 = new System.Windows.Forms.MenuItem();
			this.menuItem45 = new System.Windows.Forms.MenuItem();
			this.menuItem46 = new System.Windows.Forms.MenuItem();
			this.mnuSetFontBold = new System.Windows.Forms.MenuItem();
			this.mnuSetFontItalic = new System.Windows.Forms.MenuItem();
			this.mnuSetFontUnderline = new System.Windows.Forms.MenuItem();
			this.menuItem47 = new System.Windows.Forms.MenuItem();
			this.mnuSetWrapText = new System.Windows.Forms.MenuItem();
			this.mnuCancelWrapText = new System.Windows.Forms.MenuItem();
			this.menuItem50 = new System.Windows.Forms.MenuItem();
			this.mnuSetCellBorders = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_Top = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_Bottom = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_Left = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_Right = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_InsideHorizontal = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_InsideVertical = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_Inside = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_OuterThin = new System.Windows.Forms.MenuItem();
			this.mnuSetBorder_OuterThick = new System.Windows.Forms.MenuItem();
			this.mnuCancelBorder = new System.Windows.Forms.MenuItem();
			this.menuItem62 = new System.Windows.Forms.MenuItem();
			this.mnuMerge = new System.Windows.Forms.MenuItem();
			this.mnuUnMerge = new System.Windows.Forms.MenuItem();
			this.menuItem65 = new System.Windows.Forms.MenuItem();
			this.mnuLock = new System.Windows.Forms.MenuItem();
			this.mnuUnLock = new System.Windows.Forms.MenuItem();
			this.menuItem68 = new System.Windows.Forms.MenuItem();
			this.mnuClearAll = new System.Windows.Forms.MenuItem();
			this.mnuClearFormat = new System.Windows.Forms.MenuItem();
			this.mnuClearText = new System.Windows.Forms.MenuItem();
			this.menuItem72 = new System.Windows.Forms.MenuItem();
			this.mnuDeleteByRow = new System.Windows.Forms.MenuItem();
			this.mnuDeleteByCol = new System.Windows.Forms.MenuItem();
			this.menuItem75 = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.menuItem3 = new System.Windows.Forms.MenuItem();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.mnuSetRows = new System.Windows.Forms.MenuItem();
			this.mnuSetCols = new System.Windows.Forms.MenuItem();
			this.colorDialog1 = new System.Windows.Forms.ColorDialog();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// mainMenu1
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuFile,
																					  this.mnuOperate});
			// mnuFile
			this.mnuFile.Index = 0;
			this.mnuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuNew,
																					this.mnuOpen,
																					this.mnuSave,
																					this.menuItem11,
																					this.mnuExportHTML,
																					this.mnuExportToExcel,
																					this.menuItem5,
																					this.menuItem6,
																					this.menuItem78,
																					this.mnuPageSetup,
																					this.mnuPrintPreview,
																					this.mnuPrint,
																					this.menuItem79,
																					this.mnuOpenSample1,
																					this.mnuOpenSample2,
																					this.menuItem4,
																					this.mnuQuit});
			this.mnuFile.Text = "&File";
			// mnuNew
			this.mnuNew.Index = 0;
			this.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN;
			this.mnuNew.Text = "New";
			this.mnuNew.Click += new System.EventHandler(this.mnuNew_Click);
			// mnuOpen
			this.mnuOpen.Index = 1;
			this.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO;
			this.mnuOpen.Text = "Open";
			this.mnuOpen.Click += new System.EventHandler(this.mnuOpen_Click);
			// mnuSave
			this.mnuSave.Index = 2;
			this.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS;
			this.mnuSave.Text = "Save";
			this.mnuSave.Click += new System.EventHandler(this.mnuSave_Click);
			// menuItem11
			this.menuItem11.Index = 3;
			this.menuItem11.Text = "-";
			// mnuExportHTML
			this.mnuExportHTML.Index = 4;
			this.mnuExportHTML.Text = "Export To HTML";
			this.mnuExportHTML.Click += new System.EventHandler(this.mnuExportHTML_Click);
			// mnuExportToExcel
			this.mnuExportToExcel.Index = 5;
			this.mnuExportToExcel.Shortcut = System.Windows.Forms.Shortcut.CtrlE;
			this.mnuExportToExcel.Text = "Export To Excel";
			this.mnuExportToExcel.Click += new System.EventHandler(this.mnuExportToExcel_Click);
			// menuItem5
			this.menuItem5.Index = 6;
			this.menuItem5.Text = "Export To XML";
			this.menuItem5.Click += new System.EventHandler(this.menuItem5_Click);
			// menuItem6
			this.menuItem6.Index = 7;
			this.menuItem6.Text = "Load From XML";
			this.menuItem6.Click += new System.EventHandler(this.menuItem6_Click);
			// menuItem78
			this.menuItem78.Index = 8;
			this.menuItem78.Text = "-";
			// mnuPageSetup
			this.mnuPageSetup.Index = 9;
			this.mnuPageSetup.Text = "Page Setup...";
			this.mnuPageSetup.Click += new System.EventHandler(this.mnuPageSetup_Click);
			// mnuPrintPreview
			this.mnuPrintPreview.Index = 10;
			this.mnuPrintPreview.Text = "Print Pre&view...";
			this.mnuPrintPreview.Click += new System.EventHandler(this.mnuPrintPreview_Click);
			// mnuPrint
			this.mnuPrint.Index = 11;
			this.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP;
			this.mnuPrint.Text = "&Print";
			this.mnuPrint.Click += new System.EventHandler(this.mnuPrint_Click);
			// menuItem79
			this.menuItem79.Index = 12;
			this.menuItem79.Text = "-";
			// mnuOpenSample1
			this.mnuOpenSample1.Index = 13;
			this.mnuOpenSample1.Text = "Sample.cel";
			this.mnuOpenSample1.Click += new System.EventHandler(this.mnuOpenSample1_Click);
			// mnuOpenSample2
			this.mnuOpenSample2.Index = 14;
			this.mnuOpenSample2.Text = "Sample.xml";
			this.mnuOpenSample2.Click += new System.EventHandler(this.mnuOpenSample2_Click);
			// menuItem4
			this.menuItem4.Index = 15;
			this.menuItem4.Text = "-";
			// mnuQuit
			this.mnuQuit.Index = 16;
			this.mnuQuit.Shortcut = System.Windows.Forms.Shortcut.CtrlX;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// mnuOperate
			this.mnuOperate.Index = 1;
			this.mnuOperate.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					   this.mnuSetTextColor,
																					   this.mnuSetBkColor,
																					   this.mnuSetAlignment,
																					   this.mnuSetFont,
																					   this.menuItem47,
																					   this.mnuSetWrapText,
																					   this.mnuCancelWrapText,
																					   this.menuItem50,
																					   this.mnuSetCellBorders,
																					   this.mnuCancelBorder,
																					   this.menuItem62,
																					   this.mnuMerge,
																					   this.mnuUnMerge,
																					   this.menuItem65,
																					   this.mnuLock,
																					   this.mnuUnLock,
																					   this.menuItem68,
																					   this.mnuClearAll,
																					   this.mnuClearFormat,
																					   this.mnuClearText,
																					   this.menuItem72,
																					   this.mnuDeleteByRow,
																					   this.mnuDeleteByCol,
																					   this.menuItem75,
																					   this.menuItem2,
																					   this.menuItem3,
																					   this.menuItem1,
																					   this.mnuSetRows,
																					   this.mnuSetCols});
			this.mnuOperate.Text = "&Edit";
			// mnuSetTextColor
			this.mnuSetTextColor.Index = 0;
			this.mnuSetTextColor.Text = "Set Text Color";
			this.mnuSetTextColor.Click += new System.EventHandler(this.mnuSetTextColor_Click);
			// mnuSetBkColor
			this.mnuSetBkColor.Index = 1;
			this.mnuSetBkColor.Text = "Set Background Color";
			this.mnuSetBkColor.Click += new System.EventHandler(this.mnuSetBkColor_Click);
			// mnuSetAlignment
			this.mnuSetAlignment.Index = 2;
			this.mnuSetAlignment.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																							 this.mnuSetAlignment_LeftTop,
																							 this.mnuSetAlignment_LeftCenter,
																							 this.mnuSetAlignment_LeftBottom,
																							 this.mnuSetAlignment_CenterTop,
																							 this.mnuSetAlignment_CenterCenter,
																							 this.mnuSetAlignment_CenterBottom,
																							 this.mnuSetAlignment_RightTop,
																							 this.mnuSetAlignment_RightCenter,
																							 this.mnuSetAlignment_RightBottom});
			this.mnuSetAlignment.Text = "Set Alignment";
			this.mnuSetAlignment.Click += new System.EventHandler(this.mnuSetAlignment_Click);
			// mnuSetAlignment_LeftTop
			this.mnuSetAlignment_LeftTop.Index = 0;
			this.mnuSetAlignment_LeftTop.Text = "LeftTop";
			this.mnuSetAlignment_LeftTop.Click += new System.EventHandler(this.mnuSetAlignment_LeftTop_Click);
			// mnuSetAlignment_LeftCenter
			this.mnuSetAlignment_LeftCenter.Index = 1;
			this.mnuSetAlignment_LeftCenter.Text = "LeftCenter";
			this.mnuSetAlignment_LeftCenter.Click += new System.EventHandler(this.mnuSetAlignment_LeftCenter_Click);
			// mnuSetAlignment_LeftBottom
			this.mnuSetAlignment_LeftBottom.Index = 2;
			this.mnuSetAlignment_LeftBottom.Text = "LeftBottom";
			this.mnuSetAlignment_LeftBottom.Click += new System.EventHandler(this.mnuSetAlignment_LeftBottom_Click);
			// mnuSetAlignment_CenterTop
			this.mnuSetAlignment_CenterTop.Index = 3;
			this.mnuSetAlignment_CenterTop.Text = "CenterTop";
			this.mnuSetAlignment_CenterTop.Click += new System.EventHandler(this.mnuSetAlignment_CenterTop_Click);
			// mnuSetAlignment_CenterCenter
			this.mnuSetAlignment_CenterCenter.Index = 4;
			this.mnuSetAlignment_CenterCenter.Text = "CenterCenter";
			this.mnuSetAlignment_CenterCenter.Click += new System.EventHandler(this.mnuSetAlignment_CenterCenter_Click);
			// mnuSetAlignment_CenterBottom
			this.mnuSetAlignment_CenterBottom.Index = 5;
			this.mnuSetAlignment_CenterBottom.Text = "CenterBottom";
			this.mnuSetAlignment_CenterBottom.Click += new System.EventHandler(this.mnuSetAlignment_CenterBottom_Click);
			// mnuSetAlignment_RightTop
			this.mnuSetAlignment_RightTop.Index = 6;
			this.mnuSetAlignment_RightTop.Text = "RightTop";
			this.mnuSetAlignment_RightTop.Click += new System.EventHandler(this.mnuSetAlignment_RightTop_Click);
			// mnuSetAlignment_RightCenter
			this.mnuSetAlignment_RightCenter.Index = 7;
			this.mnuSetAlignment_RightCenter.Text = "RightCenter";
			this.mnuSetAlignment_RightCenter.Click += new System.EventHandler(this.mnuSetAlignment_RightCenter_Click);
			// mnuSetAlignment_RightBottom
			this.mnuSetAlignment_RightBottom.Index = 8;
			this.mnuSetAlignment_RightBottom.Text = "RightBottom";
			this.mnuSetAlignment_RightBottom.Click += new System.EventHandler(this.mnuSetAlignment_RightBottom_Click);
			// mnuSetFont
			this.mnuSetFont.Index = 3;
			this.mnuSetFont.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																						this.mnuSetFontName,
																						this.mnuSetFontSize,
																						this.mnuSetFontBold,
																						this.mnuSetFontItalic,
																						this.mnuSetFontUnderline});
			this.mnuSetFont.Text = "Set Font";
			// mnuSetFontName
			this.mnuSetFontName.Index = 0;
			this.mnuSetFontName.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																							this.mnuSetFontName_Arial,
																							this.mnuSetFontName_Courier,
																							this.mnuSetFontName_CourierNew,
																							this.mnuSetFontName_Tahoma,
																							this.mnuSetFontName_TimesNewRoman,
																							this.mnuSetFontName_Verdana});
			this.mnuSetFontName.Text = "Name";
			// mnuSetFontName_Arial
			this.mnuSetFontName_Arial.Index = 0;
			this.mnuSetFontName_Arial.Text = "Arial";
			this.mnuSetFontName_Arial.Click += new System.EventHandler(this.mnuSetFontName_Arial_Click);
			// mnuSetFontName_Courier
			this.mnuSetFontName_Courier.Index = 1;
			this.mnuSetFontName_Courier.Text = "Courier";
			this.mnuSetFontName_Courier.Click += new System.EventHandler(this.mnuSetFontName_Courier_Click);
			// mnuSetFontName_CourierNew
			this.mnuSetFontName_CourierNew.Index = 2;
			this.mnuSetFontName_CourierNew.Text = "Courier New";
			this.mnuSetFontName_CourierNew.Click += new System.EventHandler(this.mnuSetFontName_CourierNew_Click);
			// mnuSetFontName_Tahoma
			this.mnuSetFontName_Tahoma.Index = 3;
			this.mnuSetFontName_Tahoma.Text = "Tahoma";
			this.mnuSetFontName_Tahoma.Click += new System.EventHandler(this.mnuSetFontName_Tahoma_Click);
			// mnuSetFontName_TimesNewRoman
			this.mnuSetFontName_TimesNewRoman.Index = 4;
			this.mnuSetFontName_TimesNewRoman.Text = "Times New Roman";
			this.mnuSetFontName_TimesNewRoman.Click += new System.EventHandler(this.mnuSetFontName_TimesNewRoman_Click);
			// mnuSetFontName_Verdana
			this.mnuSetFontName_Verdana.Index = 5;
			this.mnuSetFontName_Verdana.Text = "Verdana";
			this.mnuSetFontName_Verdana.Click += new System.EventHandler(this.mnuSetFontName_Verdana_Click);
			// mnuSetFontSize
			this.mnuSetFontSize.Index = 1;
			this.mnuSetFontSize.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																							this.menuItem38,
																							this.menuItem39,
																							this.menuItem40,
																							this.menuItem41,
																							this.menuItem42,
																							this.menuItem43,
																							this.menuItem44,
																							this.menuItem45,
																							this.menuItem46});
			this.mnuSetFontSize.Text = "Size";
			// menuItem38
			this.menuItem38.Index = 0;
			this.menuItem38.Text = "8";
			this.menuItem38.Click += new System.EventHandler(this.menuItem38_Click);
			// menuItem39
			this.menuItem39.Index = 1;
			this.menuItem39.Text = "9";
			this.menuItem39.Click += new System.EventHandler(this.menuItem39_Click);
			// menuItem40
			this.menuItem40.Index = 2;
			this.menuItem40.Text = "10";
			this.menuItem40.Click += new System.EventHandler(this.menuItem40_Click);
			// menuItem41
			this.menuItem41.Index = 3;
			this.menuItem41.Text = "12";
			this.menuItem41.Click += new System.EventHandler(this.menuItem41_Click);
			// menuItem42
			this.menuItem42.Index = 4;
			this.menuItem42.Text = "14";
			this.menuItem42.Click += new System.EventHandler(this.menuItem42_Click);
			// menuItem43
			this.menuItem43.Index = 5;
			this.menuItem43.Text = "16";
			this.menuItem43.Click += new System.EventHandler(this.menuItem43_Click);
			// menuItem44
			this.menuItem44.Index = 6;
			this.menuItem44.Text = "18";
			this.menuItem44.Click += new System.EventHandler(this.menuItem44_Click);
			// menuItem45
			this.menuItem45.Index = 7;
			this.menuItem45.Text = "24";
			this.menuItem45.Click += new System.EventHandler(this.menuItem45_Click);
			// menuItem46
			this.menuItem46.Index = 8;
			this.menuItem46.Text = "36";
			this.menuItem46.Click += new System.EventHandler(this.menuItem46_Click);
			// mnuSetFontBold
			this.mnuSetFontBold.Index = 2;
			this.mnuSetFontBold.Shortcut = System.Windows.Forms.Shortcut.CtrlB;
			this.mnuSetFontBold.Text = "Bold";
			this.mnuSetFontBold.Click += new System.EventHandler(this.mnuSetFontBold_Click);
			// mnuSetFontItalic
			this.mnuSetFontItalic.Index = 3;
			this.mnuSetFontItalic.Shortcut = System.Windows.Forms.Shortcut.CtrlI;
			this.mnuSetFontItalic.Text = "Italic";
			this.mnuSetFontItalic.Click += new System.EventHandler(this.mnuSetFontItalic_Click);
			// mnuSetFontUnderline
			this.mnuSetFontUnderline.Index = 4;
			this.mnuSetFontUnderline.Shortcut = System.Windows.Forms.Shortcut.CtrlU;
			this.mnuSetFontUnderline.Text = "Underline";
			this.mnuSetFontUnderline.Click += new System.EventHandler(this.mnuSetFontUnderline_Click);
			// menuItem47
			this.menuItem47.Index = 4;
			this.menuItem47.Text = "-";
			// mnuSetWrapText
			this.mnuSetWrapText.Index = 5;
			this.mnuSetWrapText.Shortcut = System.Windows.Forms.Shortcut.CtrlW;
			this.mnuSetWrapText.Text = "Set Word Wrap";
			this.mnuSetWrapText.Click += new System.EventHandler(this.mnuSetWrapText_Click);
			// mnuCancelWrapText
			this.mnuCancelWrapText.Index = 6;
			this.mnuCancelWrapText.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftW;
			this.mnuCancelWrapText.Text = "Cancel Word Wrap";
			this.mnuCancelWrapText.Click += new System.EventHandler(this.mnuCancelWrapText_Click);
			// menuItem50
			this.menuItem50.Index = 7;
			this.menuItem50.Text = "-";
			// mnuSetCellBorders
			this.mnuSetCellBorders.Index = 8;
			this.mnuSetCellBorders.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																							   this.mnuSetBorder_Top,
																							   this.mnuSetBorder_Bottom,
																							   this.mnuSetBorder_Left,
																							   this.mnuSetBorder_Right,
																							   this.mnuSetBorder_InsideHorizontal,
																							   this.mnuSetBorder_InsideVertical,
																							   this.mnuSetBorder_Inside,
																							   this.mnuSetBorder_OuterThin,
																							   this.mnuSetBorder_OuterThick});
			this.mnuSetCellBorders.Text = "Set Cell Borders";
			// mnuSetBorder_Top
			this.mnuSetBorder_Top.Index = 0;
			this.mnuSetBorder_Top.Text = "Top";
			this.mnuSetBorder_Top.Click += new System.EventHandler(this.mnuSetBorder_Top_Click);
			// mnuSetBorder_Bottom
			this.mnuSetBorder_Bottom.Index = 1;
			this.mnuSetBorder_Bottom.Text = "Bottom";
			this.mnuSetBorder_Bottom.Click += new System.EventHandler(this.mnuSetBorder_Bottom_Click);
			// mnuSetBorder_Left
			this.mnuSetBorder_Left.Index = 2;
			this.mnuSetBorder_Left.Text = "Left";
			this.mnuSetBorder_Left.Click += new System.EventHandler(this.mnuSetBorder_Left_Click);
			// mnuSetBorder_Right
			this.mnuSetBorder_Right.Index = 3;
			this.mnuSetBorder_Right.Text = "Right";
			this.mnuSetBorder_Right.Click += new System.EventHandler(this.mnuSetBorder_Right_Click);
			// mnuSetBorder_InsideHorizontal
			this.mnuSetBorder_InsideHorizontal.Index = 4;
			this.mnuSetBorder_InsideHorizontal.Text = "InsideHorizontal";
			this.mnuSetBorder_InsideHorizontal.Click += new System.EventHandler(this.mnuSetBorder_InsideHorizontal_Click);
			// mnuSetBorder_InsideVertical
			this.mnuSetBorder_InsideVertical.Index = 5;
			this.mnuSetBorder_InsideVertical.Text = "InsideVertical";
			this.mnuSetBorder_InsideVertical.Click += new System.EventHandler(this.mnuSetBorder_InsideVertical_Click);
			// mnuSetBorder_Inside
			this.mnuSetBorder_Inside.Index = 6;
			this.mnuSetBorder_Inside.Shortcut = System.Windows.Forms.Shortcut.F3;
			this.mnuSetBorder_Inside.Text = "InsideHorizontal && InsideVertical";
			this.mnuSetBorder_Inside.Click += new System.EventHandler(this.mnuSetBorder_Inside_Click);
			// mnuSetBorder_OuterThin
			this.mnuSetBorder_OuterThin.Index = 7;
			this.mnuSetBorder_OuterThin.Shortcut = System.Windows.Forms.Shortcut.F4;
			this.mnuSetBorder_OuterThin.Text = "Outside (thin)";
			this.mnuSetBorder_OuterThin.Click += new System.EventHandler(this.mnuSetBorder_OuterThin_Click);
			// mnuSetBorder_OuterThick
			this.mnuSetBorder_OuterThick.Index = 8;
			this.mnuSetBorder_OuterThick.Shortcut = System.Windows.Forms.Shortcut.F5;
			this.mnuSetBorder_OuterThick.Text = "Outside (thick)";
			this.mnuSetBorder_OuterThick.Click += new System.EventHandler(this.mnuSetBorder_OuterThick_Click);
			// mnuCancelBorder
			this.mnuCancelBorder.Index = 9;
			this.mnuCancelBorder.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftB;
			this.mnuCancelBorder.Text = "Remove Cell Borders";
			this.mnuCancelBorder.Click += new System.EventHandler(this.mnuCancelBorder_Click);
			// menuItem62
			this.menuItem62.Index = 10;
			this.menuItem62.Text = "-";
			// mnuMerge
			this.mnuMerge.Index = 11;
			this.mnuMerge.Shortcut = System.Windows.Forms.Shortcut.CtrlM;
			this.mnuMerge.Text = "Merge Cell";
			this.mnuMerge.Click += new System.EventHandler(this.mnuMerge_Click);
			// mnuUnMerge
			this.mnuUnMerge.Index = 12;
			this.mnuUnMerge.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftM;
			this.mnuUnMerge.Text = "Unmerge Cell";
			this.mnuUnMerge.Click += new System.EventHandler(this.mnuUnMerge_Click);
			// menuItem65
			this.menuItem65.Index = 13;
			this.menuItem65.Text = "-";
			// mnuLock
			this.mnuLock.Index = 14;
			this.mnuLock.Shortcut = System.Windows.Forms.Shortcut.CtrlL;
			this.mnuLock.Text = "Lock Cell";
			this.mnuLock.Click += new System.EventHandler(this.mnuLock_Click);
			// mnuUnLock
			this.mnuUnLock.Index = 15;
			this.mnuUnLock.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftL;
			this.mnuUnLock.Text = "Unlock Cell";
			this.mnuUnLock.Click += new System.EventHandler(this.mnuUnLock_Click);
			// menuItem68
			this.menuItem68.Index = 16;
			this.menuItem68.Text = "-";
			// mnuClearAll
			this.mnuClearAll.Index = 17;
			this.mnuClearAll.Text = "Clear All";
			this.mnuClearAll.Click += new System.EventHandler(this.mnuClearAll_Click);
			// mnuClearFormat
			this.mnuClearFormat.Index = 18;
			this.mnuClearFormat.Text = "Clear Format";
			this.mnuClearFormat.Click += new System.EventHandler(this.mnuClearFormat_Click);
			// mnuClearText
			this.mnuClearText.Index = 19;
			this.mnuClearText.Text = "Clear Text";
			this.mnuClearText.Click += new System.EventHandler(this.mnuClearText_Click);
			// menuItem72
			this.menuItem72.Index = 20;
			this.menuItem72.Text = "-";
			// mnuDeleteByRow
			this.mnuDeleteByRow.Index = 21;
			this.mnuDeleteByRow.Text = "Delete Row";
			this.mnuDeleteByRow.Click += new System.EventHandler(this.mnuDeleteByRow_Click);
			// mnuDeleteByCol
			this.mnuDeleteByCol.Index = 22;
			this.mnuDeleteByCol.Text = "Delete Column";
			this.mnuDeleteByCol.Click += new System.EventHandler(this.mnuDeleteByCol_Click);
			// menuItem75
			this.menuItem75.Index = 23;
			this.menuItem75.Text = "-";
			// menuItem2
			this.menuItem2.Index = 24;
			this.menuItem2.Text = "Insert Row";
			this.menuItem2.Click += new System.EventHandler(this.menuItem2_Click);
			// menuItem3
			this.menuItem3.Index = 25;
			this.menuItem3.Text = "Insert Column";
			this.menuItem3.Click += new System.EventHandler(this.menuItem3_Click);
			// menuItem1
			this.menuItem1.Index = 26;
			this.menuItem1.Text = "-";
			// mnuSetRows
			this.mnuSetRows.Index = 27;
			this.mnuSetRows.Text = "Set Number of Rows";
			this.mnuSetRows.Click += new System.EventHandler(this.mnuSetRows_Click);
			// mnuSetCols
			this.mnuSetCols.Index = 28;
			this.mnuSetCols.Text = "Set Number of Columns";
			this.mnuSetCols.Click += new System.EventHandler(this.mnuSetCols_Click);
			// axGrid1
			this.axGrid1.Enabled = true;
			this.axGrid1.Location = new System.Drawing.Point(16, 16);
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(303, 207);
			this.axGrid1.TabIndex = 0;
			// frmDemo2
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(632, 453);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.axGrid1});
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(640, 480);
			this.Menu = this.mainMenu1;
			this.MinimumSize = new System.Drawing.Size(640, 480);
			this.Name = "frmDemo2";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo2";
			this.Resize += new System.EventHandler(this.frmDemo2_Resize);
			this.Load += new System.EventHandler(this.frmDemo2_Load);
			this.Load += new System.EventHandler(this.frmDemo2_Resize);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		#region ButtonAction

		#region File
		/// <summary>
		/// Bound to Ctrl+X in InitializeComponent, so that shortcut closes the form instead of
		/// cutting cells.
		/// </summary>
		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			Close();
		}
		#endregion

		#endregion

		#region EventAction

		#region Form
		/// <summary>
		/// Runs once the constructor has finished, so these assignments come after the grid's state
		/// has been restored from resources. frmDemo2_Resize is also attached to Load and sizes the
		/// grid.
		/// </summary>
		private void frmDemo2_Load(object sender, System.EventArgs e)
		{
			//set properities
			this.axGrid1.DisplayRowIndex = true;
			this.axGrid1.DisplayFocusRect = true;
			//set pagesetup
			this.axGrid1.PageSetup.PaperSize = FlexCell.PaperSizeConstants.cellPaperA4;
			// The left and right margins share one value and the top and bottom margins another.
			// mnuNew_Click assigns the same numbers.
			this.axGrid1.PageSetup.LeftMargin = 2;
			this.axGrid1.PageSetup.TopMargin = 3;
			this.axGrid1.PageSetup.RightMargin = 2;
			this.axGrid1.PageSetup.BottomMargin = 3;
			this.axGrid1.PageSetup.HeaderMargin = 2;
			this.axGrid1.PageSetup.FooterMargin = 2;
			// Header and footer texts are assigned as plain strings. This form does not expand the
			// & sequences itself.
			this.axGrid1.PageSetup.Header = "FlexCell Studio";
			this.axGrid1.PageSetup.HeaderAlignment = FlexCell.HeaderFooterAlignmentConstants.cellLeft;
			this.axGrid1.PageSetup.HeaderFont.Name = "Courier New";
			this.axGrid1.PageSetup.HeaderFont.Size = 16;
			this.axGrid1.PageSetup.HeaderFont.Bold = true;
			this.axGrid1.PageSetup.Footer = "Page &P Of &N";
			this.axGrid1.PageSetup.FooterAlignment = FlexCell.HeaderFooterAlignmentConstants.cellRight;
			this.axGrid1.PageSetup.FooterFont.Name = "Courier New";
			this.axGrid1.PageSetup.FooterFont.Size = 8;
			// The prefix keeps the trailing backslash so file names can be appended directly. For
			// a location of C:\Demo\CSDemo.exe, LastIndexOf finds the backslash at index 7, so
			// iPosition is 8 and mstrAppPath becomes C:\Demo\. With no backslash in the location,
			// LastIndexOf returns -1, iPosition is 0 and the prefix is empty, so sample names
			// resolve relative to the current directory.
			int iPosition = System.Reflection.Assembly.GetExecutingAssembly().Location.LastIndexOf("\\") + 1;
			mstrAppPath = System.Reflection.Assembly.GetExecutingAssembly().Location.Substring(0,iPosition);
			// The menu captions show the full sample paths. The sample click handlers rebuild the
			// same paths from mstrAppPath rather than reading these captions, so changing a
			// caption does not change which file opens.
			mnuOpenSample1.Text = mstrAppPath + "Sample.cel";
			// Until Load runs, the two captions still hold the designer text Sample.cel and
			// Sample.xml.
			mnuOpenSample2.Text = mstrAppPath + "Sample.xml";
		}

		/// <summary>
		/// Handles both Resize and Load. Because of that, the grid covers the window on first
		/// display and not only after the user resizes. MaximizeBox is off and the minimum and
		/// maximum sizes are equal, which limits how often this runs.
		/// </summary>
		private void frmDemo2_Resize(object sender, System.EventArgs e)
		{
			// The grid fills the whole client area from the origin, which replaces the location
			// and size set in the designer whenever the form is resized.
			this.axGrid1.SetBounds(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height);
		}
		#endregion

		#region File
		/// <summary>
		/// Bound to Ctrl+N. NewFile is called without any prompt in this handler, and the defaults
		/// are assigned only after it returns.
		/// </summary>
		private void mnuNew_Click(object sender, System.EventArgs e)
		{
			// The settings below repeat those in frmDemo2_Load, so a new sheet gets the same
			// display and page setup as the first one. Keep the two blocks in step.
			this.axGrid1.NewFile();
			//set properities
			this.axGrid1.DisplayRowIndex = true;
			this.axGrid1.DisplayFocusRect = true;
			//set pagesetup
			this.axGrid1.PageSetup.PaperSize = FlexCell.PaperSizeConstants.cellPaperA4;
			this.axGrid1.PageSetup.LeftMargin = 2;
			this.axGrid1.PageSetup.TopMargin = 3;
			this.axGrid1.PageSetup.RightMargin = 2;
			this.axGrid1.PageSetup.BottomMargin = 3;
			this.axGrid1.PageSetup.HeaderMargin = 2;
			this.axGrid1.PageSetup.FooterMargin = 2;
			this.axGrid1.PageSetup.Header = "FlexCell Studio";
			this.axGrid1.PageSetup.HeaderAlignment = FlexCell.HeaderFooterAlignmentConstants.cellLeft;
			this.axGrid1.PageSetup.HeaderFont.Name = "Courier New";
			this.axGrid1.PageSetup.HeaderFont.Size = 16;
			this.axGrid1.PageSetup.HeaderFont.Bold = true;
			this.axGrid1.PageSetup.Footer = "Page &P Of &N";
			this.axGrid1.PageSetup.FooterAlignment = FlexCell.HeaderFooterAlignmentConstants.cellRight;
			this.axGrid1.PageSetup.FooterFont.Name = "Courier New";
			this.axGrid1.PageSetup.FooterFont.Size = 8;
		}

		/// <summary>
		/// Bound to Ctrl+O.
		/// </summary>
		private void mnuOpen_Click(object sender, System.EventArgs e)
		{
			// Unlike save and export, a failed open is reported, and a successful one is silent.
			if (!this.axGrid1.OpenFile(""))
				MessageBox.Show("Can not open the file.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		/// <summary>
		/// Bound to Ctrl+S.
		/// </summary>
		private void mnuSave_Click(object sender, System.EventArgs e)
		{
			// Only success is reported. A false return from SaveFile shows nothing.
			if (this.axGrid1.SaveFile(""))
				MessageBox.Show("Save successful.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		private void mnuExportHTML_Click(object sender, System.EventArgs e)
		{
			// Only success is reported. A false return shows nothing.
			if (this.axGrid1.ExportToHTML(""))
				MessageBox.Show("Export successful.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		/// <summary>
		/// Bound to Ctrl+E. The two boolean arguments are passed as false and are not otherwise set
		/// anywhere in this form.
		/// </summary>
		private void mnuExportToExcel_Click(object sender, System.EventArgs e)
		{
			// Only success is reported. A false return shows nothing.
			if (this.axGrid1.ExportToExcel("", false, false))
				MessageBox.Show("Export successful.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		private void mnuPageSetup_Click(object sender, System.EventArgs e)
		{
			// A new page setup form is created on each click, so it holds no state from earlier
			// uses.
			frmPageSetup f = new frmPageSetup();
			// The dialog gets a reference to this grid before it is shown modally. Page setup
			// changes are therefore made through that reference, not copied back afterwards.
			f.mGrid = this.axGrid1;
			// Blocks until the page setup form closes. The dialog result is not read.
			f.ShowDialog();
		}

		private void mnuPrintPreview_Click(object sender, System.EventArgs e)
		{
			// No try block here, unlike mnuPrint_Click, so an exception from the preview leaves
			// this handler unhandled.
			this.axGrid1.PrintPreview(40);
		}

		/// <summary>
		/// Bound to Ctrl+P.
		/// </summary>
		private void mnuPrint_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Printing errors are caught and shown as a message box, so a failed print does
				// not end the application.
				axGrid1.DirectPrint(0);
			}
			catch (System.Exception ex)
			{
				MessageBox.Show(ex.Message, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		#endregion

		#region Edit
		/// <summary>
		/// ColorTranslator.ToOle packs the colour as red in the low byte, then green, then blue.
		/// Pure red (255, 0, 0) becomes 255, which Convert.ToUInt32 turns into 255u for ForeColor.
		/// </summary>
		private void mnuSetTextColor_Click(object sender, System.EventArgs e)
		{
			// Cancelling the dialog skips the assignment, so the selection keeps its colour.
			if (colorDialog1.ShowDialog() == DialogResult.OK)
				this.axGrid1.Selection.ForeColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(colorDialog1.Color));
		}

		/// <summary>
		/// Uses the same conversion as mnuSetTextColor_Click. For example, pure blue (0, 0, 255)
		/// becomes 16711680.
		/// </summary>
		private void mnuSetBkColor_Click(object sender, System.EventArgs e)
		{
			if (colorDialog1.ShowDialog() == DialogResult.OK)
				this.axGrid1.Selection.BackColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(colorDialog1.Color));
		}

		/// <summary>
		/// One of nine alignment handlers, one for each submenu entry. Each assigns a single
		/// AlignmentConstants value to the whole selection.
		/// </summary>
		private void mnuSetAlignment_LeftTop_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellLeftTop;
		}

		private void mnuSetAlignment_LeftCenter_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellLeftCenter;
		}

		private void mnuSetAlignment_LeftBottom_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellLeftBottom;
		}

		private void mnuSetAlignment_CenterTop_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellCenterTop;
		}

		private void mnuSetAlignment_CenterCenter_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
		}

		private void mnuSetAlignment_CenterBottom_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellCenterBottom;
		}

		private void mnuSetAlignment_RightTop_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellRightTop;
		}

		private void mnuSetAlignment_RightCenter_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellRightCenter;
		}

		private void mnuSetAlignment_RightBottom_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Alignment = FlexCell.AlignmentConstants.cellRightBottom;
		}

		private void mnuSetFontBold_Click(object sender, System.EventArgs e)
		{
			// The new state is the inverse of the active cell's state alone, applied to the whole
			// selection. In a mixed selection, every cell ends up bold only if the active cell was
			// not bold.
			this.axGrid1.Selection.FontBold = !this.axGrid1.ActiveCell.Font.Bold;
		}

		private void mnuSetFontItalic_Click(object sender, System.EventArgs e)
		{
			// Toggles like bold: the active cell's italic state decides the value for the whole
			// selection.
			this.axGrid1.Selection.FontItalic = !this.axGrid1.ActiveCell.Font.Italic;
		}

		private void mnuSetFontUnderline_Click(object sender, System.EventArgs e)
		{
			// Toggles like bold: the active cell's underline state decides the value for the whole
			// selection.
			this.axGrid1.Selection.FontUnderline = !this.axGrid1.ActiveCell.Font.Underline;
		}

		/// <summary>
		/// One of six font name handlers. The literal here is applied, not the menu caption, so the
		/// two must be changed together.
		/// </summary>
		private void mnuSetFontName_Arial_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Arial";
		}

		private void mnuSetFontName_Courier_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Courier";
		}

		private void mnuSetFontName_CourierNew_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Courier New";
		}

		private void mnuSetFontName_Tahoma_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Tahoma";
		}

		private void mnuSetFontName_TimesNewRoman_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Times New Roman";
		}

		private void mnuSetFontName_Verdana_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontName = "Verdana";
		}

		/// <summary>
		/// Each size handler sets a fixed literal rather than parsing its caption. This one matches
		/// the caption 8, and menuItem46 sets 36.
		/// </summary>
		private void menuItem38_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 8;
		}

		private void menuItem39_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 9;
		}

		private void menuItem40_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 10;
		}

		private void menuItem41_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 12;
		}

		private void menuItem42_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 14;
		}

		private void menuItem43_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 16;
		}

		private void menuItem44_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 18;
		}

		private void menuItem45_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 24;
		}

		private void menuItem46_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.FontSize = 36;
		}

		/// <summary>
		/// Bound to Ctrl+W. It is paired with mnuCancelWrapText_Click on Ctrl+Shift+W.
		/// </summary>
		private void mnuSetWrapText_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.WrapText = true;
		}

		private void mnuCancelWrapText_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.WrapText = false;
		}

		private void mnuCancelBorder_Click(object sender, System.EventArgs e)
		{
			// Removing borders clears all six edges: the four outer edges plus the inside vertical
			// and inside horizontal lines. Omitting any of them would leave lines inside or around
			// a multi-cell selection.
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellNone);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellNone);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellNone);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellNone);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideVertical, FlexCell.LineStyleConstants.cellNone);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideHorizontal, FlexCell.LineStyleConstants.cellNone);
		}

		/// <summary>
		/// Each single-edge handler sets one edge to thin and leaves the other five edges as they
		/// were.
		/// </summary>
		private void mnuSetBorder_Top_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_Bottom_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_Left_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_Right_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_InsideHorizontal_Click(object sender, System.EventArgs e)
		{
			// Touches only the horizontal lines between rows of the selection.
			// mnuSetBorder_Inside_Click sets both inside directions.
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideHorizontal, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_InsideVertical_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideVertical, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_Inside_Click(object sender, System.EventArgs e)
		{
			// Both inside directions get thin lines. The outer edges are left as they were.
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideHorizontal, FlexCell.LineStyleConstants.cellThin);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellInsideVertical, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_OuterThin_Click(object sender, System.EventArgs e)
		{
			// Only the four outer edges are set. Any inside lines already on the selection stay as
			// they are.
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThin);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThin);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThin);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThin);
		}

		private void mnuSetBorder_OuterThick_Click(object sender, System.EventArgs e)
		{
			// The same four outer edges as the thin variant, drawn thick. Inside lines are
			// untouched.
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeLeft, FlexCell.LineStyleConstants.cellThick);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeTop, FlexCell.LineStyleConstants.cellThick);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeRight, FlexCell.LineStyleConstants.cellThick);
			this.axGrid1.Selection.set_Borders(FlexCell.EdgeConstants.cellEdgeBottom, FlexCell.LineStyleConstants.cellThick);
		}

		/// <summary>
		/// Bound to Ctrl+M. It is the only Edit handler whose call sits in a try block.
		/// </summary>
		private void mnuMerge_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Any exception from the merge is reported to the user instead of escaping the
				// menu handler.
				this.axGrid1.Selection.Merge();
			}
			catch (System.Exception ex)
			{
				MessageBox.Show(ex.Message, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void mnuUnMerge_Click(object sender, System.EventArgs e)
		{
			// Unmerging clears MergeCells on the selection; it has no separate Unmerge call.
			this.axGrid1.Selection.MergeCells = false;
		}

		/// <summary>
		/// Bound to Ctrl+L. mnuUnLock_Click on Ctrl+Shift+L sets the same property to false.
		/// </summary>
		private void mnuLock_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Locked = true;
		}

		private void mnuUnLock_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.Locked = false;
		}

		/// <summary>
		/// ClearAll, ClearFormat and ClearText are three separate grid calls. None of them is
		/// preceded by a confirmation in this form.
		/// </summary>
		private void mnuClearAll_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.ClearAll();
		}

		private void mnuClearFormat_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.ClearFormat();
		}

		private void mnuClearText_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.ClearText();
		}

		/// <summary>
		/// No prompt and no try block, so any exception from DeleteByRow or DeleteByCol leaves the
		/// handler.
		/// </summary>
		private void mnuDeleteByRow_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.DeleteByRow();
		}

		private void mnuDeleteByCol_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.DeleteByCol();
		}

		private void mnuSetRows_Click(object sender, System.EventArgs e)
		{
			// lblPrompt and txtInput are used directly on frmInput, so both controls must stay
			// accessible from this class.
			frmInput f = new frmInput();
			// The prompt is set before ShowDialog so the input form opens with the right question.
			// The input text is read only when the dialog returns OK.
			f.lblPrompt.Text = "Please input the number of rows:";
			if (f.ShowDialog() == DialogResult.OK)
			{				
				string strInput = f.txtInput.Text;
				// Blank or whitespace-only input is ignored without a message. The untrimmed text
				// is parsed next, and Convert.ToInt32 accepts surrounding whitespace, so " 12 "
				// still gives 12.
				if (strInput.Trim().Length == 0)
					return;

				int iRows;
				// Non-numeric text raises FormatException and values outside the int range raise
				// OverflowException. Both are reported and leave the row count unchanged.
				try
				{
					iRows = Convert.ToInt32(strInput);
				}
				catch(System.Exception ex)
				{
					MessageBox.Show(ex.Message, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
					return;
				}
				
				// Only counts from 1 to 10,000,000 that differ from the current count are applied.
				// Anything else returns silently, so 0 or a negative number does nothing.
				if ((iRows == this.axGrid1.Rows) || (iRows < 1) || (iRows > 10000000))
					return;
				// Reached only by a new value in range. With 20 rows, entering 50 sets Rows to 50,
				// while 20, 0 or 10000001 return at the check above.
				this.axGrid1.Rows = iRows;
			}
		}

		private void mnuSetCols_Click(object sender, System.EventArgs e)
		{
			frmInput f = new frmInput();
			// Same prompt-then-ShowDialog order as mnuSetRows_Click. Only the text differs.
			f.lblPrompt.Text = "Please input the number of columns:";
			if (f.ShowDialog() == DialogResult.OK)
			{				
				string strInput = f.txtInput.Text;
				// Blank input is ignored. Parsing, error reporting and the 1 to 10,000,000 limit
				// follow mnuSetRows_Click exactly, so change both handlers together.
				if (strInput.Trim().Length == 0)
					return;

				int iCols;
				try
				{
					// For example, "abc" shows the FormatException message, and "99999999999"
					// shows the OverflowException message.
					iCols = Convert.ToInt32(strInput);
				}
				catch(System.Exception ex)
				{
					MessageBox.Show(ex.Message, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
					return;
				}
				
				// An unchanged, out-of-range or non-positive column count is dropped without a
				// message.
				if ((iCols == this.axGrid1.Cols) || (iCols < 1) || (iCols > 10000000))
					return;
				// With 5 columns, entering 8 sets Cols to 8. Entering 5 or -3 returns at the check
				// above and leaves Cols unchanged.
				this.axGrid1.Cols = iCols;
			}
		}
		#endregion

		#endregion

		private void axGrid1_ButtonClick(object sender, AxFlexCell.__Grid_ButtonClickEvent e)
		{
		
		}

		/// <summary>
		/// Wired to the Insert Row item. The grid inserts rows based on the current selection, and
		/// no count is asked for here.
		/// </summary>
		private void menuItem2_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.InsertRows();
		}

		/// <summary>
		/// Wired to the Insert Column item, the column counterpart of menuItem2_Click.
		/// </summary>
		private void menuItem3_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.Selection.InsertCols();
		}

		private void mnuSetAlignment_Click(object sender, System.EventArgs e)
		{
		
		}

		/// <summary>
		/// Wired to Export To XML. The result check matches the HTML and Excel export handlers.
		/// </summary>
		private void menuItem5_Click(object sender, System.EventArgs e)
		{
			// Only success is reported. A false return from ExportToXML shows nothing.
			if (this.axGrid1.ExportToXML(""))
				MessageBox.Show("Export successful.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		/// <summary>
		/// Wired to Load From XML. The same LoadFromXML call is used with a fixed path in
		/// mnuOpenSample2_Click.
		/// </summary>
		private void menuItem6_Click(object sender, System.EventArgs e)
		{
			// Only success is reported. A false return from LoadFromXML shows nothing.
			if (this.axGrid1.LoadFromXML(""))
				MessageBox.Show("Load successful.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		private void mnuOpenSample1_Click(object sender, System.EventArgs e)
		{
			// The .cel sample goes through OpenFile. The .xml sample below must use LoadFromXML
			// instead, because each format has its own loader.
			if (!this.axGrid1.OpenFile(mstrAppPath + "Sample.cel"))
				MessageBox.Show("Can not open the file.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}

		/// <summary>
		/// Builds its path from the same mstrAppPath prefix as the .cel sample and reports failure
		/// with the same message as mnuOpen_Click.
		/// </summary>
		private void mnuOpenSample2_Click(object sender, System.EventArgs e)
		{
			if (!this.axGrid1.LoadFromXML(mstrAppPath + "Sample.xml"))
				MessageBox.Show("Can not open the file.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}
	}
}
