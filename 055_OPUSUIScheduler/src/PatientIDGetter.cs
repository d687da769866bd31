/*
 * A small fixed dialog that asks for a number. Pressing Submit parses the text box into patientID
 * and closes the dialog with an OK result. Non-numeric input leaves the dialog open, and patientID
 * keeps its previous value.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
	public class PatientIDGetter : System.Windows.Forms.Form
	{
		public int patientID;
		private Infragistics.Win.UltraWinEditors.UltraTextEditor ultraTextEditor1;
		private Infragistics.Win.Misc.UltraButton ultraButton1;
		private System.ComponentModel.Container components;

		public PatientIDGetter()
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
			this.ultraTextEditor1 = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
			this.ultraButton1 = new Infragistics.Win.Misc.UltraButton();
			((System.ComponentModel.ISupportInitialize)(this.ultraTextEditor1)).BeginInit();
			this.SuspendLayout();
			// 
			// ultraTextEditor1
			// 
			this.ultraTextEditor1.Location = new System.Drawing.Point(8, 8);
			this.ultraTextEditor1.Name = "ultraTextEditor1";
			this.ultraTextEditor1.Size = new System.Drawing.Size(80, 21);
			this.ultraTextEditor1.TabIndex = 0;
			this.ultraTextEditor1.Text = "ultraTextEditor1";
			// 
			// ultraButton1
			// 
			this.ultraButton1.Location = new System.Drawing.Point(96, 8);
			this.ultraButton1.Name = "ultraButton1";
			this.ultraButton1.Size = new System.Drawing.Size(64, 21);
			this.ultraButton1.TabIndex = 1;
			this.ultraButton1.Text = "Submit";
			this.ultraButton1.Click += new System.EventHandler(this.ultraButton1_Click);
			// 
			// PatientIDGetter
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(178, 40);
			this.ControlBox = false;
			this.Controls.Add(this.ultraButton1);
			this.Controls.Add(this.ultraTextEditor1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PatientIDGetter";
			this.ShowInTaskbar = false;
			this.Text = "Enter PatientID";
			((System.ComponentModel.ISupportInitialize)(this.ultraTextEditor1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion



		private void ultraButton1_Click(object sender, EventArgs e)
		{
			try
			{
				// int.Parse throws on empty or non-numeric text, such as the initial
				// "ultraTextEditor1". The throw skips the OK result and Close, so the user stays
				// in the dialog.
				this.patientID = int.Parse(this.ultraTextEditor1.Text);
				// tell the calling form we are done
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
			catch{}
		}
	}
}
