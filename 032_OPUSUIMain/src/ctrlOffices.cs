/*
 * Information panel for office settings that shows a translated heading and description and binds
 * no data, so its Save override simply reports success.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Diagnostics;

using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public class ctrlOffices : ctrlOfficeBase
	{
		#region Controls
		private OpusGroupBox groupDetail;
		private OpusLabel lblDescription;
		#endregion Controls

		#region Constructor
		public ctrlOffices()
		{
			InitializeComponent();
			Translate();
		}
		#endregion Constructor

		#region Public properties
		public string Caption
		{
			get {return groupDetail.Text;}
			set {groupDetail.Text = value;}
		}

		/// <summary>
		/// Text is redirected to the description label, so setting the control's Text changes the
		/// shown description rather than the control's own caption.
		/// </summary>
		public override System.String Text
		{
			get {return lblDescription.Text;}
			set {lblDescription.Text = value;}
		}
		#endregion Public properties

		#region Database save/update/delete
		public override bool Save()
		{
			return true;
		}
		#endregion Database save/update/delete

		#region Utility Methods
		private void Translate()
		{
			try
			{
				// Resource texts replace the designer defaults at construction.
				groupDetail.Text = OPUS.UI.Main.Properties.Resources.frmOfficeSettings_Text;
				lblDescription.Text = OPUS.UI.Main.Properties.Resources.ctrlOffices_description;
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion Utility methods

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.groupDetail = new OPUS.UI.General.OpusGroupBox();
			this.lblDescription = new OPUS.UI.General.OpusLabel();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.groupDetail.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupDetail
			// 
			this.groupDetail.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.groupDetail.Controls.Add(this.lblDescription);
			this.groupDetail.Location = new System.Drawing.Point(8, 8);
			this.groupDetail.Name = "groupDetail";
			this.groupDetail.Size = new System.Drawing.Size(346, 224);
			this.groupDetail.TabIndex = 1;
			this.groupDetail.TabStop = false;
			this.groupDetail.Text = "Office Manager";
			// 
			// lblDescription
			// 
			this.lblDescription.Location = new System.Drawing.Point(60, 91);
			this.lblDescription.Name = "lblDescription";
			this.lblDescription.Size = new System.Drawing.Size(237, 47);
			this.lblDescription.TabIndex = 1;
			this.lblDescription.Text = "Office Manager handles the administration of Offices, Rooms and Computers.";
			// 
			// ctrlOffices
			// 
			this.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.CausesValidation = false;
			this.Controls.Add(this.groupDetail);
			this.Name = "ctrlOffices";
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.groupDetail.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion Component Designer generated code		

	}
}
