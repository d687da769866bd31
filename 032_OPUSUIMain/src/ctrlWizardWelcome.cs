/*
 * Provides the wizard's opening page, built on the exterior page layout with a watermark picture.
 * It shows translated welcome texts and, on activation, enables Next with Finish disabled and no
 * Back button. It holds no data and needs no setup beyond construction.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.ComponentModel;

using OPUS.UI.General;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for ctrlWizardWelcome.
	/// </summary>
	public class ctrlWizardWelcome : ExteriorWizardPage
	{
		#region Component Designer Generated Code - Do Not Remove
		private System.ComponentModel.IContainer components;
		private OpusLabel label1;
        private OpusLabel label2;
		public ctrlWizardWelcome()
		{
			InitializeComponent();
            // Runs after InitializeComponent so the labels exist. If translation fails, the
            // failure is only traced and the designer texts remain.
            Translate();
		}
        #endregion

        #region Overridden Methods

        public override bool OnSetActive()
		{
			try
			{
				if (!base.OnSetActive())
				{
					return false;
				}
				// Back is not offered, so from this page the user can only move forward.
				Wizard.SetWizardButtons(WizardButton.Next | WizardButton.DisabledFinish);
				return true;
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
			// Reached only after HandleError has handled a failure; the page then reports that it
			// could not be activated.
			return false;
		}
        #endregion 

        #region Translation
        private void Translate()
        {
            try
            {
                m_titleLabel.Text = Properties.Resources.ctrlWizardWelcome_m_titleLabel_Text;
                label1.Text = Properties.Resources.ctrlWizardWelcome_label1_Text;
                label2.Text = Properties.Resources.ctrlWizardWelcome_label2_Text;
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }
        #endregion
        #region Component Designer generated code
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

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizardWelcome));
			this.label1 = new OPUS.UI.General.OpusLabel();
			this.label2 = new OPUS.UI.General.OpusLabel();
			((System.ComponentModel.ISupportInitialize)(this.m_watermarkPicture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.Text = "Welcome to the Add Computer Wizard";
			// 
			// m_watermarkPicture
			// 
			this.m_watermarkPicture.Image = ((System.Drawing.Image)(resources.GetObject("m_watermarkPicture.Image")));
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(170, 65);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(292, 39);
			this.label1.TabIndex = 2;
			this.label1.Text = "This wizard will help you to register this computer in the OPUS system.";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(170, 288);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(292, 20);
			this.label2.TabIndex = 3;
			this.label2.Text = "Click Next to continue.";
			// 
			// ctrlWizardWelcome
			// 
			this.Controls.Add(this.label2);
			this.Controls.Add(this.label1);
			this.Name = "ctrlWizardWelcome";
			this.Controls.SetChildIndex(this.label1, 0);
			this.Controls.SetChildIndex(this.label2, 0);
			this.Controls.SetChildIndex(this.m_titleLabel, 0);
			this.Controls.SetChildIndex(this.m_watermarkPicture, 0);
			((System.ComponentModel.ISupportInitialize)(this.m_watermarkPicture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion
        #endregion
    }
}
