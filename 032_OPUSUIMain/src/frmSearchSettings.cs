/*
 * Search settings form that only lays out and labels its controls. The SearchSettingsUI passed to
 * the public constructor loads and saves the control states and handles both buttons, so the
 * option controls are public or internal for it to reach.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for frmSearchSettings.
	/// </summary>
	public class frmSearchSettings : OPUS.UI.General.frmBase
	{
		/// <summary>
		/// Controller that the OK and Cancel handlers call into; only the public constructor sets
		/// it.
		/// </summary>
		private SearchSettingsUI _objSearchSettingsUI;

		public OPUS.UI.General.OpusCheckBox chkAdvanced;
		private OPUS.UI.General.OpusButton cmdOK;
		private OPUS.UI.General.OpusButton cmdCancel;
		private OPUS.UI.General.OpusGroupBox grpCursor;
		public OPUS.UI.General.OpusRadioButton optNo;
		public OPUS.UI.General.OpusRadioButton optLastName;
		private OPUS.UI.General.OpusGroupBox grpBirthdate;
		internal OPUS.UI.General.OpusRadioButton optUseEmpty;
		internal OPUS.UI.General.OpusRadioButton optUse20;
		internal OPUS.UI.General.OpusRadioButton optUse19;
		internal OPUS.UI.General.OpusCheckBox chkIncludeDeactivated;

		#region Properties
		public OPUS.UI.General.OpusRadioButton optBirthDate;
		protected virtual SearchSettingsUI SearchSettingsUI
		{
			get
			{
				return this._objSearchSettingsUI;
			}
			set
			{
				this._objSearchSettingsUI = value;
			}
		}
		#endregion


		#region Constructors and Destructors
		internal OPUS.UI.General.OpusRadioButton optUseAutomatic;
		private frmSearchSettings()
		{
			InitializeComponent();
			Translate();
		}

		/// <summary>
		/// The controller is stored before InitializeComponent runs, and Translate replaces the
		/// designer texts once the controls exist.
		/// </summary>
		public frmSearchSettings(SearchSettingsUI objSearchSettingsUI)
		{
			this.SearchSettingsUI = objSearchSettingsUI;
			InitializeComponent();
			Translate();
		}
		#endregion

		#region Controller / Event handlers

		private void frmSearchSettings_Load(object sender, System.EventArgs e)
		{

		}

		/// <summary>
		/// Also raised by Esc through CancelButton; the controller sets DialogResult to Cancel and
		/// closes.
		/// </summary>
		private void cmdCancel_Click(object sender, System.EventArgs e)
		{
			this.SearchSettingsUI.Cancel_Click();
		}

		/// <summary>
		/// Also raised by Enter through AcceptButton; the controller saves the settings before
		/// closing with OK.
		/// </summary>
		private void cmdOK_Click(object sender, System.EventArgs e)
		{
			this.SearchSettingsUI.OK_Click();
		}
		#endregion

		#region Translate
		/// <summary>
		/// A resource lookup that throws is traced and stops the remaining assignments, leaving
		/// those controls with their designer texts.
		/// </summary>
		public override void Translate()
		{
			try
			{
				this.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_Text;
				this.chkAdvanced.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_chkAdvanced_Text;
				this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
				this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
				this.grpCursor.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_grpCursor_Text;
				this.optBirthDate.Text = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber;
				this.optLastName.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
				this.optNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNumber;
				this.grpBirthdate.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_grpBirthdate_Text;
				this.optUse19.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_optUse19_Text;
				this.optUse20.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_optUse20_Text;
				this.optUseEmpty.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_optUseEmpty_Text;
                this.optUseAutomatic.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_optUseAutomatic_Text;
				this.chkIncludeDeactivated.Text = OPUS.UI.Main.Properties.Resources.frmSearchSettings_chkIncludeDeactivated_Text;
			}
			catch (Exception e)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + e.Message);
			}
		}
		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// Puts the three cursor options and the four fill options in separate group boxes, so each
		/// group allows one checked option; optLastName starts checked until the controller's
		/// LoadSettings overrides it.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSearchSettings));
			this.chkAdvanced = new OPUS.UI.General.OpusCheckBox();
			this.cmdOK = new OPUS.UI.General.OpusButton();
			this.cmdCancel = new OPUS.UI.General.OpusButton();
			this.grpCursor = new OPUS.UI.General.OpusGroupBox();
			this.optBirthDate = new OPUS.UI.General.OpusRadioButton();
			this.optLastName = new OPUS.UI.General.OpusRadioButton();
			this.optNo = new OPUS.UI.General.OpusRadioButton();
			this.grpBirthdate = new OPUS.UI.General.OpusGroupBox();
			this.optUseAutomatic = new OPUS.UI.General.OpusRadioButton();
			this.optUseEmpty = new OPUS.UI.General.OpusRadioButton();
			this.optUse20 = new OPUS.UI.General.OpusRadioButton();
			this.optUse19 = new OPUS.UI.General.OpusRadioButton();
			this.chkIncludeDeactivated = new OPUS.UI.General.OpusCheckBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.grpCursor.SuspendLayout();
			this.grpBirthdate.SuspendLayout();
			this.SuspendLayout();
			// 
			// chkAdvanced
			// 
			this.chkAdvanced.DockingControl = null;
			this.chkAdvanced.Location = new System.Drawing.Point(8, 205);
			this.chkAdvanced.Name = "chkAdvanced";
			this.chkAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.chkAdvanced.Size = new System.Drawing.Size(240, 16);
			this.chkAdvanced.TabIndex = 2;
			this.chkAdvanced.Text = "Advanced search";
			this.chkAdvanced.Visible = false;
			// 
			// cmdOK
			// 
			this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdOK.BackColor = System.Drawing.Color.Transparent;
			this.cmdOK.DockingControl = null;
			permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.Nothing);
			this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdOK.Location = new System.Drawing.Point(160, 231);
			this.cmdOK.Name = "cmdOK";
			permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.ReadOnly);
			this.cmdOK.Size = new System.Drawing.Size(76, 24);
			this.cmdOK.TabIndex = 4;
			this.cmdOK.Text = "OK";
			this.cmdOK.UseVisualStyleBackColor = false;
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			// 
			// cmdCancel
			// 
			this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
			this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdCancel.DockingControl = null;
			permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.Nothing);
			this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdCancel.Location = new System.Drawing.Point(240, 231);
			this.cmdCancel.Name = "cmdCancel";
			permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.ReadOnly);
			this.cmdCancel.Size = new System.Drawing.Size(76, 24);
			this.cmdCancel.TabIndex = 5;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = false;
			this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			// 
			// grpCursor
			// 
			this.grpCursor.Controls.Add(this.optBirthDate);
			this.grpCursor.Controls.Add(this.optLastName);
			this.grpCursor.Controls.Add(this.optNo);
			this.grpCursor.Location = new System.Drawing.Point(8, 4);
			this.grpCursor.Name = "grpCursor";
			this.grpCursor.Size = new System.Drawing.Size(240, 78);
			this.grpCursor.TabIndex = 0;
			this.grpCursor.TabStop = false;
			this.grpCursor.Text = "Search cursor";
			// 
			// optBirthDate
			// 
			this.optBirthDate.Location = new System.Drawing.Point(8, 54);
			this.optBirthDate.Name = "optBirthDate";
			this.optBirthDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.optBirthDate.Size = new System.Drawing.Size(224, 16);
			this.optBirthDate.TabIndex = 2;
			this.optBirthDate.Text = "Birthdate";
			// 
			// optLastName
			// 
			this.optLastName.Checked = true;
			this.optLastName.Location = new System.Drawing.Point(8, 35);
			this.optLastName.Name = "optLastName";
			this.optLastName.Size = new System.Drawing.Size(224, 16);
			this.optLastName.TabIndex = 1;
			this.optLastName.TabStop = true;
			this.optLastName.Text = "Lastname";
			// 
			// optNo
			// 
			this.optNo.Location = new System.Drawing.Point(8, 16);
			this.optNo.Name = "optNo";
			this.optNo.Size = new System.Drawing.Size(224, 16);
			this.optNo.TabIndex = 0;
			this.optNo.Text = "Patient number";
			// 
			// grpBirthdate
			// 
			this.grpBirthdate.Controls.Add(this.optUseAutomatic);
			this.grpBirthdate.Controls.Add(this.optUseEmpty);
			this.grpBirthdate.Controls.Add(this.optUse20);
			this.grpBirthdate.Controls.Add(this.optUse19);
			this.grpBirthdate.Location = new System.Drawing.Point(8, 85);
			this.grpBirthdate.Name = "grpBirthdate";
			this.grpBirthdate.Size = new System.Drawing.Size(240, 94);
			this.grpBirthdate.TabIndex = 1;
			this.grpBirthdate.TabStop = false;
			this.grpBirthdate.Text = "Auto-fill birthdate century";
			// 
			// optUseAutomatic
			// 
			this.optUseAutomatic.AutoSize = true;
			this.optUseAutomatic.Location = new System.Drawing.Point(8, 70);
			this.optUseAutomatic.Name = "optUseAutomatic";
			this.optUseAutomatic.Size = new System.Drawing.Size(72, 17);
			this.optUseAutomatic.TabIndex = 3;
			this.optUseAutomatic.TabStop = true;
			this.optUseAutomatic.Text = "Automatic";
			this.optUseAutomatic.UseVisualStyleBackColor = true;
			// 
			// optUseEmpty
			// 
			this.optUseEmpty.AutoSize = true;
			this.optUseEmpty.Location = new System.Drawing.Point(8, 52);
			this.optUseEmpty.Name = "optUseEmpty";
			this.optUseEmpty.Size = new System.Drawing.Size(116, 17);
			this.optUseEmpty.TabIndex = 2;
			this.optUseEmpty.TabStop = true;
			this.optUseEmpty.Text = "Don't fill, use empty";
			this.optUseEmpty.UseVisualStyleBackColor = true;
			// 
			// optUse20
			// 
			this.optUse20.AutoSize = true;
			this.optUse20.Location = new System.Drawing.Point(8, 34);
			this.optUse20.Name = "optUse20";
			this.optUse20.Size = new System.Drawing.Size(74, 17);
			this.optUse20.TabIndex = 1;
			this.optUse20.TabStop = true;
			this.optUse20.Text = "Fill with 20";
			this.optUse20.UseVisualStyleBackColor = true;
			// 
			// optUse19
			// 
			this.optUse19.AutoSize = true;
			this.optUse19.Location = new System.Drawing.Point(8, 16);
			this.optUse19.Name = "optUse19";
			this.optUse19.Size = new System.Drawing.Size(74, 17);
			this.optUse19.TabIndex = 0;
			this.optUse19.TabStop = true;
			this.optUse19.Text = "Fill with 19";
			this.optUse19.UseVisualStyleBackColor = true;
			// 
			// chkIncludeDeactivated
			// 
			this.chkIncludeDeactivated.DockingControl = null;
			this.chkIncludeDeactivated.Location = new System.Drawing.Point(8, 187);
			this.chkIncludeDeactivated.Name = "chkIncludeDeactivated";
			this.chkIncludeDeactivated.Size = new System.Drawing.Size(248, 16);
			this.chkIncludeDeactivated.TabIndex = 3;
			this.chkIncludeDeactivated.Text = "Always Include deactivated/deceased";
			this.chkIncludeDeactivated.UseVisualStyleBackColor = true;
			// 
			// frmSearchSettings
			// 
			this.AcceptButton = this.cmdOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(324, 258);
			this.Controls.Add(this.chkIncludeDeactivated);
			this.Controls.Add(this.grpBirthdate);
			this.Controls.Add(this.grpCursor);
			this.Controls.Add(this.chkAdvanced);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSearchSettings";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Search settings";
			this.Load += new System.EventHandler(this.frmSearchSettings_Load);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.grpCursor.ResumeLayout(false);
			this.grpBirthdate.ResumeLayout(false);
			this.grpBirthdate.PerformLayout();
			this.ResumeLayout(false);
		}
		#endregion
	}
}
