/*
 * Provides the wizard page for optional per-computer settings. Its one action opens the print
 * settings dialog for ComputerId, which the caller sets once the computer exists. On activation
 * the page offers Back and Finish but no Next, so the wizard cannot move past it.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for ctrlWizardSettings.
	/// </summary>
	public class ctrlWizardSettings : InteriorWizardPage
	{
        /// <summary>
        /// Defaults to 0 until ComputerId is set, and the printer dialog receives whatever value it
        /// holds at the time.
        /// </summary>
        int computerId;
		private System.ComponentModel.IContainer components;
		#region Component Designer Generated Code - Do Not Remove
		private OpusLabel label3;
        private OpusButton cmdPrinter;
        public ctrlWizardSettings()
        {
            InitializeComponent();
            Translate();
        }
        #endregion

        #region Properties

        public int ComputerId
        {
            get
            {
                return computerId;
            }
            set
            {
                computerId = value;
            }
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
				// Next is left out, so the user can only go back or finish from here.
				Wizard.SetWizardButtons(WizardButton.Back | WizardButton.Finish);
				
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

        private void cmdPrinter_Click(object sender, EventArgs e)
        {
            try
            {
                // Constructed with the current ComputerId, so this page relies on that property
                // being set before the button is clicked. Errors from the dialog go to
                // HandleError.
                OPUS.UI.General.frmPrintSettings frm = new OPUS.UI.General.frmPrintSettings(ComputerId);
                frm.ShowDialog(this);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        #region Translation
        private void Translate()
        {
            try
            {
                m_titleLabel.Text = Properties.Resources.ctrlWizardSettings_m_titleLabel_Text;
                m_subtitleLabel.Text = Properties.Resources.ctrlWizardSettings_m_subtitleLabel_Text;
                label3.Text = Properties.Resources.ctrlWizardSettings_label3_Text;
                // The resource text gets "..." appended, marking the button as one that opens a
                // dialog.
                cmdPrinter.Text = Properties.Resources.ctrlWizardSettings_cmdPrinter_Text + "...";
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizardSettings));
			this.label3 = new OPUS.UI.General.OpusLabel();
			this.cmdPrinter = new OPUS.UI.General.OpusButton();
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.Text = "Computer Settings";
			// 
			// m_subtitleLabel
			// 
			this.m_subtitleLabel.Text = "In this view it is possible to administrate settings for this computer. It is not" +
				" required.";
			// 
			// m_headerPicture
			// 
			this.m_headerPicture.Image = ((System.Drawing.Image)(resources.GetObject("m_headerPicture.Image")));
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(0, 288);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(497, 20);
			this.label3.TabIndex = 5;
			this.label3.Text = "Click Finish to close this wizard.";
			this.label3.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// cmdPrinter
			// 
			this.cmdPrinter.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdPrinter, OPUS.Main.Entity.None);
			this.cmdPrinter.Location = new System.Drawing.Point(192, 152);
			this.cmdPrinter.Name = "cmdPrinter";
			this.permissionProvider.SetPermission(this.cmdPrinter, OPUS.Main.Permission.None);
			this.cmdPrinter.Size = new System.Drawing.Size(96, 23);
			this.cmdPrinter.TabIndex = 6;
			this.cmdPrinter.Text = "&Printer settings";
			this.cmdPrinter.Click += new System.EventHandler(this.cmdPrinter_Click);
			// 
			// ctrlWizardSettings
			// 
			this.Controls.Add(this.cmdPrinter);
			this.Controls.Add(this.label3);
			this.Name = "ctrlWizardSettings";
			this.Controls.SetChildIndex(this.label3, 0);
			this.Controls.SetChildIndex(this.cmdPrinter, 0);
			this.Controls.SetChildIndex(this.m_headerPanel, 0);
			this.Controls.SetChildIndex(this.m_headerSeparator, 0);
			this.Controls.SetChildIndex(this.m_titleLabel, 0);
			this.Controls.SetChildIndex(this.m_subtitleLabel, 0);
			this.Controls.SetChildIndex(this.m_headerPicture, 0);
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion
        #endregion
    }
}
