/*
 * Shows three patient-related on/off settings as check boxes, filled from the shared OpusGlobal
 * settings store when the form loads. All three are written back only when OK is pressed. Cancel
 * closes without saving, so any edits are discarded. Resource texts are applied in the
 * constructor, so the designer's English texts are only fallbacks.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.ComponentModel;
using System.Drawing;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Global;
using OPUS.Main;


namespace OPUS.UI.Main
{
	public class frmPatientSettings : frmBase
	{
		private OpusCheckBox chkShowAge;
		private OpusButton cmdOK;
		private OpusButton cmdCancel;
		private OpusCheckBox chkAutoCentury;
		private OpusCheckBox chkWarnSSN;
		/// <summary>
		/// Translate runs right after InitializeComponent so resource texts replace the designer
		/// defaults before the form is shown.
		/// </summary>
		public frmPatientSettings()
		{
			InitializeComponent();
			Translate();
		}

		/// <summary>
		/// Settings are read on Load rather than in the constructor, so the check boxes are filled
		/// just before the form first appears.
		/// </summary>
		private void frmPatientSettings_Load(object sender, EventArgs e)
		{
			Initialize();
		}

		private void Initialize()
		{
			LoadSettings();
		}

		private void cmdOK_Click(object sender, EventArgs e)
		{
			SaveSettings();
			DialogResult = DialogResult.OK;
			Close();
		}

		private void cmdCancel_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
			Close();
		}

		private void LoadSettings()
		{
			OpusGlobal og = OpusGlobal.Instance();
			// The unboxing cast requires the stored value to be a boxed bool; any other type
			// throws InvalidCastException.
			bool showAge = (bool)og.Setting.GetSetting(opusSettingGroup.Patient, opusPatientSetting.ShowPatientAge);
			chkShowAge.Checked = showAge;

			bool autoCentury = (bool)og.Setting.GetSetting(opusSettingGroup.Patient, opusPatientSetting.AutomaticCentury);
			chkAutoCentury.Checked = autoCentury;

			// The designer hides this box, and it becomes visible only here, after the settings
			// have loaded.
			chkWarnSSN.Visible = true;
			chkWarnSSN.Checked = (bool)og.Setting.GetSetting(opusSettingGroup.Patient, opusPatientSetting.WarnIfNotCompleteSSN);

		}

		/// <summary>
		/// Called only from cmdOK_Click; all three values are written whether or not they changed.
		/// </summary>
		private void SaveSettings()
		{
			OpusGlobal og = OpusGlobal.Instance();
			bool showAge = chkShowAge.Checked;
			og.Setting.SaveSetting(opusSettingGroup.Patient, opusPatientSetting.ShowPatientAge, showAge);

			bool autoCentury = chkAutoCentury.Checked;
			og.Setting.SaveSetting(opusSettingGroup.Patient, opusPatientSetting.AutomaticCentury, autoCentury);

			og.Setting.SaveSetting(opusSettingGroup.Patient, opusPatientSetting.WarnIfNotCompleteSSN, chkWarnSSN.Checked);
		}

		/// <summary>
		/// Sets the title, button and check-box texts from resources; the age label uses a
		/// different resource when MajorType is TannhelseSky. Any exception is traced and
		/// swallowed, so texts after the failing line keep their designer defaults.
		/// </summary>
		public override void Translate()
		{
			try
			{
				OpusGlobal og = OpusGlobal.Instance();
				// Denne formen
				Text = Resources.frmPatientSettings_Text;
				cmdOK.Text = General.Properties.Resources.cmdOK_Text;
				cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
				// Innholdet
				if (og.App.MajorType == MajorApplicationType.TannhelseSky)
					chkShowAge.Text = Resources.frmPatientSettings_chkShowAgeGroup_Text;
				else
					chkShowAge.Text = Resources.frmPatientSettings_chkShowAge_Text;

				chkAutoCentury.Text = Resources.frmPatientSettings_chkAutoCentury_Text;
				chkWarnSSN.Text = Resources.frmPatientSettings_chkWarnSSN_Text;
            }
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#region Windows Forms Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPatientSettings));
			this.chkShowAge = new OPUS.UI.General.OpusCheckBox();
			this.cmdOK = new OPUS.UI.General.OpusButton();
			this.cmdCancel = new OPUS.UI.General.OpusButton();
			this.chkAutoCentury = new OPUS.UI.General.OpusCheckBox();
			this.chkWarnSSN = new OPUS.UI.General.OpusCheckBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// chkShowAge
			// 
			this.chkShowAge.DockingControl = null;
			this.chkShowAge.Location = new System.Drawing.Point(12, 12);
			this.chkShowAge.Name = "chkShowAge";
			this.chkShowAge.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.chkShowAge.Size = new System.Drawing.Size(304, 20);
			this.chkShowAge.TabIndex = 0;
			this.chkShowAge.Text = "Show age";
			// 
			// cmdOK
			// 
			this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdOK.BackColor = System.Drawing.Color.Transparent;
			this.cmdOK.DockingControl = null;
			this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdOK.Location = new System.Drawing.Point(160, 78);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(76, 24);
			this.cmdOK.TabIndex = 2;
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
			this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdCancel.Location = new System.Drawing.Point(240, 78);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(76, 24);
			this.cmdCancel.TabIndex = 3;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = false;
			this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			// 
			// chkAutoCentury
			// 
			this.chkAutoCentury.DockingControl = null;
			this.chkAutoCentury.Location = new System.Drawing.Point(12, 32);
			this.chkAutoCentury.Name = "chkAutoCentury";
			this.chkAutoCentury.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.chkAutoCentury.Size = new System.Drawing.Size(304, 20);
			this.chkAutoCentury.TabIndex = 1;
			this.chkAutoCentury.Text = "Automatic century";
			// 
			// chkWarnSSN
			// 
			this.chkWarnSSN.DockingControl = null;
			this.chkWarnSSN.Location = new System.Drawing.Point(12, 52);
			this.chkWarnSSN.Name = "chkWarnSSN";
			this.chkWarnSSN.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.chkWarnSSN.Size = new System.Drawing.Size(304, 20);
			this.chkWarnSSN.TabIndex = 4;
			this.chkWarnSSN.Text = "Warning when not complete SSN";
			this.chkWarnSSN.Visible = false;
			// 
			// frmPatientSettings
			// 
			this.AcceptButton = this.cmdOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(324, 114);
			this.Controls.Add(this.chkWarnSSN);
			this.Controls.Add(this.chkAutoCentury);
			this.Controls.Add(this.chkShowAge);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmPatientSettings";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Patient settings";
			this.Load += new System.EventHandler(this.frmPatientSettings_Load);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

	}
}
