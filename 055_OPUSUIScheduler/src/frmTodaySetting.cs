/*
 * A dialog that lets the user switch a set of labelled options on or off, kept as a string of
 * '0'/'1' characters under PlannerSettings.THODA_SETTING in the Scheduler settings group. The
 * constructor loads that string and adds one checked-list item per shown position. Each check
 * change flips the matching character in the held string, and OK writes the whole string back and
 * saves the group. Items are matched back to string positions by their display text, so the list
 * labels must stay distinct.
 */
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
	public class frmTodaySetting : frmBase
	{
		private OpusSetting opusSettings;

		private GroupSetting groupSettings;

		private SMS_State smsState;

		/// <summary>
		/// True only while the constructor fills the list, so listShow_ItemCheck ignores any
		/// ItemCheck raised then and the loaded flags are not flipped.
		/// </summary>
		private bool loading;

		private OpusGlobal _opusGlobal = OpusGlobal.Instance();

		/// <summary>
		/// One flag character per position. Position 21 is never listed or toggled here, and
		/// conditional positions that are hidden keep their loaded characters, so those values are
		/// saved back unchanged.
		/// </summary>
		private string setting = "";

		private IContainer components;

		public OpusButton cmdOK;

		public CheckedListBox listShow;

		public frmTodaySetting()
		{
			loading = true;
			InitializeComponent();
			smsState = _opusGlobal.SMSState;
			InitializeListBox();
			loading = false;
		}

		private void InitializeListBox()
		{
			opusSettings = new OpusSetting(false);
			groupSettings = opusSettings.GetSettingGroup(SettingGroup.Scheduler);
			setting = groupSettings[PlannerSettings.THODA_SETTING].ValueToString();
			// Padding to 24 keeps every Substring up to index 23 in range. For example, a stored
			// "0101" gains twenty "1"s, so positions missing from the stored value default to
			// checked. A longer stored value is kept as it is.
			while (setting.Length < 24)
			{
				setting += "1";
			}
			addItem(Properties.Resources.frmToday_gridTime, setting.Substring(0, 1));
			addItem(Properties.Resources.ResText_MinutesShort, setting.Substring(1, 1));
			// The third argument (suffix in another version) is frmBase's useCallingAssembly: false reads 067's ResText_* strings.
			addItem(GetString("ResText_Resource", "Resource", false), setting.Substring(2, 1));
			addItem(GetString("ResText_Employee", "Provider", false), setting.Substring(3, 1));
			// List order differs from string order: position 23 is the fifth item shown.
			addItem(Properties.Resources.frmToday_grid_NextAppointment, setting.Substring(23, 1));
			addItem(GetString("ResText_CustNo", "Cust No", false), setting.Substring(4, 1));
			addItem(GetString("ResText_SSN", "SSN", false), setting.Substring(5, 1));
			addItem(GetString("ResText_Patient", "Patient", false), setting.Substring(6, 1));
			addItem(Properties.Resources.frmAppointments_gridAppText, setting.Substring(7, 1));
			addItem(GetString("ResText_Home", "Home", false), setting.Substring(8, 1));
			addItem(GetString("ResText_Work", "Work", false), setting.Substring(9, 1));
			addItem(GetString("ResText_Mobile", "Mobile", false), setting.Substring(10, 1));
			addItem(Properties.Resources.ResText_Status, setting.Substring(11, 1));
			addItem(Properties.Resources.ResText_Record, setting.Substring(12, 1));
			addItem(Properties.Resources.frmScheduler_mnuColourPride_Text, setting.Substring(13, 1));
			// Positions 14–17 are listed only when SMS is fully enabled; otherwise their
			// characters are left as loaded.
			if (smsState == SMS_State.fully_enabled)
			{
				addItem(Properties.Resources.frmToday_grid_reminder1_Text, setting.Substring(14, 1));
				addItem(Properties.Resources.frmToday_grid_reminder2_Text, setting.Substring(15, 1));
				addItem(Properties.Resources.frmToday_grid_reminder3_Text, setting.Substring(16, 1));
				addItem(Properties.Resources.frmToday_grid_postReminder_Text, setting.Substring(17, 1));
			}
			if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
			{
				addItem(Properties.Resources.frmToday_gridcolXRayDate, setting.Substring(18, 1));
				addItem(Properties.Resources.frmToday_gridcolOPGDate, setting.Substring(19, 1));
				addItem(Properties.Resources.frmToday_gridcolBWDate, setting.Substring(20, 1));
			}
			if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
			{
				addItem(global::OPUS.UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text, setting.Substring(22, 1));
			}
		}

		/// <summary>
		/// Only the exact string "1" gives a checked item; "0" or any other character gives
		/// unchecked.
		/// </summary>
		private void addItem(string name, string checkItem)
		{
			if (checkItem == "1")
			{
				listShow.Items.Add(name, CheckState.Checked);
			}
			else
			{
				listShow.Items.Add(name, CheckState.Unchecked);
			}
		}

		private void cmdOK_Click(object sender, EventArgs e)
		{
			// Saves the string as edited since the dialog opened. cmdOK carries DialogResult.OK,
			// so the form closes after this click. Closing the dialog any other way skips this
			// save.
			groupSettings[PlannerSettings.THODA_SETTING].Value = setting;
			_opusGlobal.Setting.SaveSettingGroup(groupSettings);
		}

		private void listShow_ItemCheck(object sender, ItemCheckEventArgs e)
		{
			if (!loading)
			{
				// ItemCheck fires before the box changes state. Each event flips the stored
				// character without reading e.NewValue, so the string only stays in step with the
				// boxes because both start from the same values.
				string text = listShow.Items[e.Index].ToString();
				if (text == Properties.Resources.frmToday_gridTime)
				{
					ToggleSetting(0);
				}
				else if (text == Properties.Resources.ResText_MinutesShort)
				{
					ToggleSetting(1);
				}
				else if (text == GetString("ResText_Resource", "Resource", false))
				{
					ToggleSetting(2);
				}
				else if (text == GetString("ResText_Employee", "Provider", false))
				{
					ToggleSetting(3);
				}
				else if (text == Properties.Resources.frmToday_grid_NextAppointment)
				{
					ToggleSetting(23);
				}
				else if (text == GetString("ResText_CustNo", "Cust No", false))
				{
					ToggleSetting(4);
				}
				else if (text == GetString("ResText_SSN", "SSN", false))
				{
					ToggleSetting(5);
				}
				else if (text == GetString("ResText_Patient", "Patient", false))
				{
					ToggleSetting(6);
				}
				else if (text == Properties.Resources.frmAppointments_gridAppText)
				{
					ToggleSetting(7);
				}
				else if (text == GetString("ResText_Home", "Home", false))
				{
					ToggleSetting(8);
				}
				else if (text == GetString("ResText_Work", "Work", false))
				{
					ToggleSetting(9);
				}
				else if (text == GetString("ResText_Mobile", "Mobile", false))
				{
					ToggleSetting(10);
				}
				else if (text == Properties.Resources.ResText_Status)
				{
					ToggleSetting(11);
				}
				else if (text == Properties.Resources.ResText_Record)
				{
					ToggleSetting(12);
				}
				else if (text == Properties.Resources.frmScheduler_mnuColourPride_Text)
				{
					ToggleSetting(13);
				}
				// This is a separate if rather than an else-if. The reminder labels are compared
				// even after a match in the chain above, so a label shared across groups would
				// toggle more than one position.
				if (smsState == SMS_State.fully_enabled)
				{
					if (text == Properties.Resources.frmToday_grid_reminder1_Text)
					{
						ToggleSetting(14);
					}
					else if (text == Properties.Resources.frmToday_grid_reminder2_Text)
					{
						ToggleSetting(15);
					}
					else if (text == Properties.Resources.frmToday_grid_reminder3_Text)
					{
						ToggleSetting(16);
					}
					else if (text == Properties.Resources.frmToday_grid_postReminder_Text)
					{
						ToggleSetting(17);
					}
				}
				// The Orthodontist condition mirrors InitializeListBox: labels that were never
				// added cannot reach these comparisons.
				if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
				{
					if (text == Properties.Resources.frmToday_gridcolXRayDate)
					{
						ToggleSetting(18);
						return;
					}
					if (text == Properties.Resources.frmToday_gridcolOPGDate)
					{
						ToggleSetting(19);
						return;
					}
					if (text == Properties.Resources.frmToday_gridcolBWDate)
					{
						ToggleSetting(20);
						return;
					}
					if (text == global::OPUS.UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text)
					{
						ToggleSetting(22);
					}
				}
			}
		}

		/// <summary>
		/// Flips one character: "0" becomes "1", and anything else becomes "0". For example, with
		/// "110", toggling position 1 gives "100". The length stays the same, so later positions
		/// keep their indexes.
		/// </summary>
		private void ToggleSetting(int startPos)
		{
			string text = "0";
			if (setting.Substring(startPos, 1) == "0")
			{
				text = "1";
			}
			setting = setting.Remove(startPos, 1).Insert(startPos, text);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Designer layout. CheckOnClick makes a single click toggle an item, and each toggle goes
		/// through listShow_ItemCheck.
		/// </summary>
		private void InitializeComponent()
		{
			cmdOK = new OpusButton();
			listShow = new CheckedListBox();
			((ISupportInitialize)errorProvider).BeginInit();
			SuspendLayout();
			cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			cmdOK.BackColor = Color.Transparent;
			cmdOK.DialogResult = DialogResult.OK;
			cmdOK.DockingControl = null;
			cmdOK.ImeMode = ImeMode.NoControl;
			cmdOK.Location = new Point(102, 226);
			cmdOK.Name = "cmdOK";
			cmdOK.Size = new Size(76, 24);
			cmdOK.TabIndex = 35;
			cmdOK.Text = "OK";
			cmdOK.UseVisualStyleBackColor = false;
			cmdOK.Click += new EventHandler(cmdOK_Click);
			listShow.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left;
			listShow.CheckOnClick = true;
			listShow.Location = new Point(12, 12);
			listShow.Name = "listShow";
			listShow.Size = new Size(166, 199);
			listShow.TabIndex = 36;
			listShow.ItemCheck += new ItemCheckEventHandler(listShow_ItemCheck);
			AutoScaleDimensions = new SizeF(6f, 13f);
			AutoScaleMode = AutoScaleMode.Font;
			ClientSize = new Size(190, 262);
			Controls.Add(listShow);
			Controls.Add(cmdOK);
			Name = "frmTodaySetting";
			StartPosition = FormStartPosition.CenterParent;
			Text = "";
			((ISupportInitialize)errorProvider).EndInit();
			ResumeLayout(false);
		}
	}
}
