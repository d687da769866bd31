/*
 * Drives the search settings dialog as a controller around a frmSearchSettings form. The
 * constructor builds the form and fills its radio buttons and check boxes from the global settings
 * store, and Display then shows it modally. The form's OK and Cancel buttons call back into
 * OK_Click or Cancel_Click. OK writes the control states back under the same panel and setting IDs
 * that loading reads, so what is saved here is what the next instance loads; Cancel closes without
 * writing.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for SearchSettingsUI.
	/// </summary>
	public class SearchSettingsUI : IDisposable
	{
		#region Variables / Properties

		/// <summary>
		/// The one form this controller drives; it is created in the constructor and disposed in
		/// Dispose.
		/// </summary>
		private frmSearchSettings _frmSearchSettings;

		protected internal frmSearchSettings frmSearchSettings
		{
			get
			{
				return this._frmSearchSettings;
			}
			set
			{
				this._frmSearchSettings = value;
			}
		}
		#endregion

		#region Constructors and Destructors
		public SearchSettingsUI()
		{
			// The form is created first and given this controller so its buttons can call back,
			// because LoadSettings writes straight into its controls.
			this.frmSearchSettings = new frmSearchSettings(this);
			LoadSettings();
		}
		#endregion

		#region Public

		/// <summary>
		/// Blocks until the form closes and returns the DialogResult set by OK_Click or
		/// Cancel_Click, or Cancel when the window is closed some other way.
		/// </summary>
		public DialogResult Display()
		{
			try
			{
				return this.frmSearchSettings.ShowDialog();
			}
			catch
			{
				throw;
			}
		}

		public void Dispose()
		{
			this.frmSearchSettings.Dispose();
		}

		public void Close()
		{
			try
			{
				this.frmSearchSettings.Close();
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Nothing is saved on Cancel, so changes made in the dialog are dropped.
		/// </summary>
		public void Cancel_Click()
		{
			this.frmSearchSettings.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		public void OK_Click()
		{
			// Settings are saved before the result is set and the form closed, so the caller sees
			// OK only after the store has been written.
			this.SaveSettings();
			this.frmSearchSettings.DialogResult = DialogResult.OK;
			this.Close();
		}
		#endregion
		
		#region Private

		#region Settings
		/// <summary>
		/// Each stored value is mapped back onto a control, and values matching no known item fall
		/// back to a default choice.
		/// </summary>
		private void LoadSettings()
		{
			// get global reference
			OPUS.Global.OpusGlobal Global = OPUS.Global.OpusGlobal.Instance();

			// restore the search cursor setting
			byte SearchCursor = (byte)Global.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor);
			// Example: a stored Birthdate item checks optBirthDate, while a byte matching none of
			// the three cursor items takes the default branch and checks optLastName.
			switch (SearchCursor)
			{
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.PatientNumber:
					this.frmSearchSettings.optNo.Checked = true;
					break;
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.LastName:
					this.frmSearchSettings.optLastName.Checked = true;
					break;
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.Birthdate:
					this.frmSearchSettings.optBirthDate.Checked = true;
					break;
				default:
					this.frmSearchSettings.optLastName.Checked = true;
					break;
			}

			// restore the birthdate setting
			byte BirthDate = (byte)Global.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsFill);
			// The century fill option uses the same mapping, with four known items and optUseEmpty
			// as the fallback.
			switch (BirthDate)
			{
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.Use19:
					this.frmSearchSettings.optUse19.Checked = true;
					break;
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.Use20:
					this.frmSearchSettings.optUse20.Checked = true;
					break;
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.UseEmpty:
					this.frmSearchSettings.optUseEmpty.Checked = true;
					break;
				case (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.UseAutomatic:
					this.frmSearchSettings.optUseAutomatic.Checked = true;
					break;
				default:
					this.frmSearchSettings.optUseEmpty.Checked = true;
					break;
			}

			// restore the advanced search mode 
			bool lAdvanced = (bool)Global.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsAdvanced);
			// chkAdvanced is hidden on the form but is still restored here and saved again on OK,
			// so its stored value is kept.
			this.frmSearchSettings.chkAdvanced.Checked = lAdvanced;

			// restore the include deactivated setting
			bool lIncludeDeactivated = (bool)Global.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsIncludeDeactivated);
			this.frmSearchSettings.chkIncludeDeactivated.Checked = lIncludeDeactivated;
		}

		/// <summary>
		/// Writes the same four keys that LoadSettings reads; the cursor and fill keys get the enum
		/// item of whichever radio button is checked.
		/// </summary>
		private void SaveSettings()
		{
			//Get global reference
			OPUS.Global.OpusGlobal Global = OPUS.Global.OpusGlobal.Instance();

			// store the search cursor setting
			if (this.frmSearchSettings.optNo.Checked)
			{
				// If none of the three cursor options is checked, no cursor value is written and
				// the stored one stays as it was.
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor, (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.PatientNumber);
			}
			else if (this.frmSearchSettings.optLastName.Checked)
			{
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor, (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.LastName);
			}
			else if (this.frmSearchSettings.optBirthDate.Checked)
			{
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor, (byte)OPUS.Global.OpusGlobal.SearchSettingsCursorItem.Birthdate);
			}

			// store the birthdate setting
			if (this.frmSearchSettings.optUse19.Checked)
			{
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsFill, (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.Use19);
			}
			else if (this.frmSearchSettings.optUse20.Checked)
			{
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsFill, (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.Use20);
			}
			else if (this.frmSearchSettings.optUseEmpty.Checked)
			{
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsFill, (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.UseEmpty);
			}
			else if (this.frmSearchSettings.optUseAutomatic.Checked)
			{
				// As with the cursor, no fill value is written when none of the four options is
				// checked.
				Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsFill, (byte)OPUS.Global.OpusGlobal.SearchSettingsFillItem.UseAutomatic);
			}

			// store the advanced search mode 
			bool lAdvanced = this.frmSearchSettings.chkAdvanced.Checked;
			Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsAdvanced, lAdvanced);

			// store the include deactivated setting
			bool lIncludeDeactivated = this.frmSearchSettings.chkIncludeDeactivated.Checked;
			Global.Setting.SaveSetting(((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings), (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsIncludeDeactivated, lIncludeDeactivated);

		}

		#endregion
		#endregion
	}
}
