/*
 * A small fixed-size dialog with a prompt label, a text box and OK and Cancel buttons. The label
 * and text box are public so the caller can set the prompt and read the typed text. Each button
 * only sets DialogResult, which closes a form shown with ShowDialog and tells the caller which
 * button was pressed.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	/// <summary>
	/// Summary description for frmInput.
	/// </summary>
	public class frmInput : System.Windows.Forms.Form
	{
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Button button2;
        public System.Windows.Forms.TextBox txtInput;
        public System.Windows.Forms.Label lblPrompt;

        public string InputValue;

        private System.ComponentModel.Container components = null;

		public frmInput()
		{
            InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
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
        private void InitializeComponent()
		{
			this.lblPrompt = new System.Windows.Forms.Label();
			this.txtInput = new System.Windows.Forms.TextBox();
			this.button1 = new System.Windows.Forms.Button();
			this.button2 = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// lblPrompt
			// 
			this.lblPrompt.Location = new System.Drawing.Point(16, 16);
			this.lblPrompt.Name = "lblPrompt";
			this.lblPrompt.Size = new System.Drawing.Size(304, 16);
			this.lblPrompt.TabIndex = 0;
			this.lblPrompt.Text = "Input:";
			// 
			// txtInput
			// 
			this.txtInput.Location = new System.Drawing.Point(16, 32);
			this.txtInput.Name = "txtInput";
			this.txtInput.Size = new System.Drawing.Size(304, 21);
			this.txtInput.TabIndex = 1;
			this.txtInput.Text = "";
			// 
			// button1
			// 
			this.button1.Location = new System.Drawing.Point(152, 72);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(80, 22);
			this.button1.TabIndex = 2;
			this.button1.Text = "OK";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// button2
			// 
			this.button2.Location = new System.Drawing.Point(240, 72);
			this.button2.Name = "button2";
			this.button2.Size = new System.Drawing.Size(80, 22);
			this.button2.TabIndex = 3;
			this.button2.Text = "Cancel";
			this.button2.Click += new System.EventHandler(this.button2_Click);
			// 
			// frmInput
			// 
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(336, 109);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.button2,
																		  this.button1,
																		  this.txtInput,
																		  this.lblPrompt});
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(344, 136);
			this.MinimizeBox = false;
			this.MinimumSize = new System.Drawing.Size(344, 136);
			this.Name = "frmInput";
			this.ShowInTaskbar = false;
			this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Input";
			this.Load += new System.EventHandler(this.frmInput_Load);
			this.ResumeLayout(false);

		}
		#endregion

        private void frmInput_Load(object sender, System.EventArgs e)
		{
        }

        private void button1_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = DialogResult.OK ;
        }

        private void button2_Click(object sender, System.EventArgs e)
		{
            this.DialogResult = DialogResult.Cancel ;
        }


    }
}
