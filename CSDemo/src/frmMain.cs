/*
 * Serves as the main window of a demo launcher: Main runs this form, which holds a menu and an
 * ActiveX grid control. The grid is hidden on load and is used only to show its about box. Each
 * Demo menu item builds its own demo form, shows a modal message box describing it, then shows the
 * form without blocking. Choosing Exit closes this form, which ends the program.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	public class frmMain : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private System.Windows.Forms.MenuItem mnuDemo;
		private System.Windows.Forms.MenuItem mnuDemo1;
		private System.Windows.Forms.MenuItem mnuDemo2;
		private System.Windows.Forms.MenuItem mnuDemo3;
		private System.Windows.Forms.MenuItem mnuDemo4;
		private System.Windows.Forms.MenuItem mnuDemo5;
		private System.Windows.Forms.MenuItem mnuHelp;
		private System.Windows.Forms.MenuItem mnuAbout;
		private System.Windows.Forms.MenuItem mnuDemo6;
		private System.Windows.Forms.MenuItem mnuDemo7;
		/// <summary>
		/// ActiveX grid wrapped by AxHost; its saved state comes from the "axGrid1.OcxState"
		/// resource, which InitializeComponent sets between BeginInit and EndInit.
		/// </summary>
		private AxFlexCell.AxGrid axGrid1;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public frmMain()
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
			// disposing is true only on an explicit Dispose call, so the designer components are
			// released there and never from a finalizer.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			// Runs in both cases, so the form's window and child controls such as axGrid1 are
			// still released.
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmMain));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.mnuDemo = new System.Windows.Forms.MenuItem();
			this.mnuDemo1 = new System.Windows.Forms.MenuItem();
			this.mnuDemo2 = new System.Windows.Forms.MenuItem();
			this.mnuDemo3 = new System.Windows.Forms.MenuItem();
			this.mnuDemo4 = new System.Windows.Forms.MenuItem();
			this.mnuDemo5 = new System.Windows.Forms.MenuItem();
			this.mnuDemo6 = new System.Windows.Forms.MenuItem();
			this.mnuDemo7 = new System.Windows.Forms.MenuItem();
			this.mnuHelp = new System.Windows.Forms.MenuItem();
			this.mnuAbout = new System.Windows.Forms.MenuItem();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuFile,
																					  this.mnuDemo,
																					  this.mnuHelp});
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
			// mnuDemo
			// 
			this.mnuDemo.Index = 1;
			this.mnuDemo.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuDemo1,
																					this.mnuDemo2,
																					this.mnuDemo3,
																					this.mnuDemo4,
																					this.mnuDemo5,
																					this.mnuDemo6,
																					this.mnuDemo7});
			this.mnuDemo.Text = "&Demo";
			// 
			// mnuDemo1
			// 
			this.mnuDemo1.Index = 0;
			this.mnuDemo1.Text = "Demo1";
			this.mnuDemo1.Click += new System.EventHandler(this.mnuDemo1_Click);
			// 
			// mnuDemo2
			// 
			this.mnuDemo2.Index = 1;
			this.mnuDemo2.Text = "Demo2";
			this.mnuDemo2.Click += new System.EventHandler(this.mnuDemo2_Click);
			// 
			// mnuDemo3
			// 
			this.mnuDemo3.Index = 2;
			this.mnuDemo3.Text = "Demo3";
			this.mnuDemo3.Click += new System.EventHandler(this.mnuDemo3_Click);
			// 
			// mnuDemo4
			// 
			this.mnuDemo4.Index = 3;
			this.mnuDemo4.Text = "Demo4";
			this.mnuDemo4.Click += new System.EventHandler(this.mnuDemo4_Click);
			// 
			// mnuDemo5
			// 
			this.mnuDemo5.Index = 4;
			this.mnuDemo5.Text = "Demo5";
			this.mnuDemo5.Click += new System.EventHandler(this.mnuDemo5_Click);
			// 
			// mnuDemo6
			// 
			this.mnuDemo6.Index = 5;
			this.mnuDemo6.Text = "Demo6";
			this.mnuDemo6.Click += new System.EventHandler(this.mnuDemo6_Click);
			// 
			// mnuDemo7
			// 
			this.mnuDemo7.Index = 6;
			this.mnuDemo7.Text = "Demo7";
			this.mnuDemo7.Click += new System.EventHandler(this.mnuDemo7_Click);
			// 
			// mnuHelp
			// 
			this.mnuHelp.Index = 2;
			this.mnuHelp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuAbout});
			this.mnuHelp.Text = "&Help";
			// 
			// mnuAbout
			// 
			this.mnuAbout.Index = 0;
			this.mnuAbout.Text = "&About FlexCell Grid Control...";
			this.mnuAbout.Click += new System.EventHandler(this.mnuAbout_Click);
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Location = new System.Drawing.Point(104, 48);
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(152, 80);
			this.axGrid1.TabIndex = 0;
			// 
			// frmMain
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(360, 241);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.axGrid1});
			this.Menu = this.mainMenu1;
			this.Name = "frmMain";
			this.Text = "FlexCell Grid Control C# Demo";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.Load += new System.EventHandler(this.frmMain_Load);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Run returns when this form closes, so closing the main window ends the program;
			// STAThread gives the single-threaded apartment that ActiveX hosting needs.
			Application.Run(new frmMain());
		}

		private void frmMain_Load(object sender, System.EventArgs e)
		{
			// Hidden rather than removed, so the control stays alive for mnuAbout_Click and the
			// main window shows only its menu.
			axGrid1.Visible = false;
		}

		private void mnuAbout_Click(object sender, System.EventArgs e)
		{
			this.axGrid1.AboutBox();
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			// Closing the main form ends Application.Run, so any demo windows still open close
			// with it.
			this.Close();
		}

		private void mnuDemo1_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			// The demo form is built before the message box, so its constructor runs first, but
			// the window only appears after the user dismisses the box; each click makes a new
			// instance.
			f = new frmDemo1();
			
			text = "This example program demonstrates how to set different cell types for columns, and sets an example of creating a smart and applicable data input interface and adding data quickly.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			// Show is modeless, so several demo windows can be open at once while the menu stays
			// usable.
			f.Show();
		}

		private void mnuDemo2_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			f = new frmDemo2();

			// The text is built from pieces joined with "\n", which MessageBox shows as separate
			// lines; the double "\n\n" leaves a blank line after the heading.
			text = "This is a full function report form designer. With this example program, you can learn: \n\n";
			text += "The usage of PageSetup and Selection object.\n";
			text += "Setting cell properties such as: Font, Color, Alignment, Word Wrap, Border, etc.\n";
			text += "Merge cell, unmerge cell.\n";
			text += "New, Open, Save and Export file.\n";
			text += "Page Setup, Print Preview, Print.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}

		private void mnuDemo3_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			f = new frmDemo3();
			
			text = "This example program demonstrates how to use Cell, Column, ComboBox, Range object. Please refer to \"Frequently Asked Questions\" in the Help document.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}

		private void mnuDemo4_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			// Same pattern as the other demo handlers: construct, describe in a modal box, then
			// show without blocking.
			f = new frmDemo4();

			text = "This example program simulates the design form window of SQL Enterprise Management Server. With this example program, you can learn the usages of the methods of FlexCell Control.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}

		private void mnuDemo5_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			f = new frmDemo5();

			text = "This example program demonstrates how to use Chart. The detailed information about Chart please refer to the relevant topics of Chart object in the Help document.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}

		private void mnuDemo6_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			f = new frmDemo6();

			text = "This example program demonstrates how to create a grid document with excellent picture and text.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}

		private void mnuDemo7_Click(object sender, System.EventArgs e)
		{
			String text;
			Form f;

			f = new frmDemo7();

			// Like every demo handler, the box uses the Exclamation icon and a single OK button,
			// so it only informs and cannot cancel opening the form.
			text = "This project demonstrates how to use the Sort method and its associated properties.";
			System.Windows.Forms.MessageBox.Show(text, "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			f.Show();
		}
	}
}
