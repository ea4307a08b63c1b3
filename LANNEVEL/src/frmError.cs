using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace LANNEVEL
{
	/// <summary>
	/// Summary description for frmError.
	/// </summary>
	public class frmError : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button btnOk;
		private System.Windows.Forms.TextBox tbError;
		private System.Windows.Forms.Button btnDontSend;
		public string ErrorMessage
		{
			get {return tbError.Text;}
			set {tbError.Text = value;}
		}
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public frmError()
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmError));
			this.btnOk = new System.Windows.Forms.Button();
			this.tbError = new System.Windows.Forms.TextBox();
			this.btnDontSend = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// btnOk
			// 
			this.btnOk.Location = new System.Drawing.Point(456, 256);
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size(80, 23);
			this.btnOk.TabIndex = 0;
			this.btnOk.Text = "Send Error";
			this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
			// 
			// tbError
			// 
			this.tbError.Location = new System.Drawing.Point(8, 8);
			this.tbError.Multiline = true;
			this.tbError.Name = "tbError";
			this.tbError.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.tbError.Size = new System.Drawing.Size(648, 232);
			this.tbError.TabIndex = 1;
			this.tbError.Text = "";
			// 
			// btnDontSend
			// 
			this.btnDontSend.Location = new System.Drawing.Point(560, 256);
			this.btnDontSend.Name = "btnDontSend";
			this.btnDontSend.Size = new System.Drawing.Size(80, 23);
			this.btnDontSend.TabIndex = 2;
			this.btnDontSend.Text = "Don\'t Send";
			this.btnDontSend.Click += new System.EventHandler(this.btnDontSend_Click);
			// 
			// frmError
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
			this.ClientSize = new System.Drawing.Size(664, 290);
			this.Controls.Add(this.btnDontSend);
			this.Controls.Add(this.tbError);
			this.Controls.Add(this.btnOk);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "frmError";
			this.Text = "Error";
			this.ResumeLayout(false);

		}
		#endregion


		private void btnOk_Click(object sender, System.EventArgs e)
		{
            string mailLink = "mailto:errorreports@support.example?subject=Error in MPIA Application&body=" + Uri.EscapeDataString(tbError.Text);

            System.Diagnostics.Process process = new System.Diagnostics.Process();
            // Hook up the process properties
            process.StartInfo.FileName = mailLink;
            process.StartInfo.UseShellExecute = true;
            process.StartInfo.RedirectStandardOutput = false;

            // Start the process running (and hopefully not wait)
            process.Start();
            // Close the popup
			this.Close();	
		}

		private void btnDontSend_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}
	}
}
