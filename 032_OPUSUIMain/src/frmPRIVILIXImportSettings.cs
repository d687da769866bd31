/*
 * Edits the schedule and options of the PRIVILIX import service and shows the state of its last
 * run, reading and writing one PRIVILIXService row through the main web service. The constructor
 * loads that row into the controls while _loading keeps most change handlers from marking the form
 * dirty. After that, any edit sets _opusPrivilixServiceSettings, which Save and Close check before
 * they validate and write the row. While a full sync is running, or after one is started by hand,
 * a one-minute timer re-reads the row until the sync ends or errors are reported, then updates the
 * labels and buttons. The error buttons open the error list or clear the errors through
 * AnnouncementModifier.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public partial class frmPRIVILIXImportSettings : OPUS.UI.General.frmBase
	{
		#region Constants

		/// <summary>
		/// Default age range written into the text boxes when there is no row or when "All" ages is
		/// selected, so the save path always has two numbers to parse.
		/// </summary>
		private const short MinAge = 3;
		private const short MaxAge = 20;

		#endregion

		#region Fields

		private Global.OpusGlobal _opusGlobal = Global.OpusGlobal.Instance();
		private DataAccess.Main.AnnouncementFetcher _announcementFetcher = new DataAccess.Main.AnnouncementFetcher();		
		private Timer _checkFullSyncNowTimer = new Timer();
		/// <summary>
		/// True only while the constructor loads values; OnServiceSettingChanged ignores changes
		/// made during that time.
		/// </summary>
		private bool _loading;
		private bool _hasErrors;		
		/// <summary>
		/// Unsaved-changes flag. Save and Close act only when it is set, and a successful save
		/// clears it.
		/// </summary>
		private bool _opusPrivilixServiceSettings;
		/// <summary>
		/// Bit mask of the checked day boxes, built from each box's Tag by
		/// ScheduledDaysCheckedChanged and sent as an int on save. For example, Monday (tag 1) plus
		/// Friday (tag 16) gives 17.
		/// </summary>
		private SelectedDaysToRun _scheduledDays;

		#endregion

		#region Constructor

		public frmPRIVILIXImportSettings()
		{
			// Set before InitializeComponent and the load, so designer defaults and loaded values
			// don't count as user edits.
			_loading = true;

			InitializeComponent();

			Translate();

			InitializeSettings();

			try {
				UpdateGlobalSettings();
				// The day handlers set the flag while the row is loaded, because they don't check
				// _loading; this clears it after a successful load. If loading throws, the catch
				// leaves the form with whatever values were set so far.
				_opusPrivilixServiceSettings = false;
			}
			catch { }

			_loading = false;
			// Runs last, after the values are loaded, and registers each editable control and the
			// save button under the PRIVILIX entity with Edit permission.
			SetPermissions();
		}

		#endregion

		#region Private methods

		private void InitializeSettings()
		{
			// Fills the list with 48 half-hour slots covering one full day, from 02:00 through
			// 01:30. The save path parses the selected item with the culture's short time pattern,
			// so the item text format and that pattern go together.
			var dt = Convert.ToDateTime("02:00");
			for (var i = 0; i <= 47; i++)
			{
				cboServiceTime.Items.Add(dt.ToShortTimeString());
				dt = dt.AddMinutes(30);
			}
		}

		private void SetPermissions()
		{
			permissionProvider.SetEntity(chkAutomaticImport, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkAutomaticImport, Permission.Edit);
			permissionProvider.SetState(chkAutomaticImport, true);

			permissionProvider.SetEntity(chkMonday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkMonday, Permission.Edit);
			permissionProvider.SetState(chkMonday, true);

			permissionProvider.SetEntity(chkTuesday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkTuesday, Permission.Edit);
			permissionProvider.SetState(chkTuesday, true);

			permissionProvider.SetEntity(chkWednesday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkWednesday, Permission.Edit);
			permissionProvider.SetState(chkWednesday, true);

			permissionProvider.SetEntity(chkThursday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkThursday, Permission.Edit);
			permissionProvider.SetState(chkThursday, true);

			permissionProvider.SetEntity(chkFriday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkFriday, Permission.Edit);
			permissionProvider.SetState(chkFriday, true);

			permissionProvider.SetEntity(chkSaturday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkSaturday, Permission.Edit);
			permissionProvider.SetState(chkSaturday, true);

			permissionProvider.SetEntity(chkSunday, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkSunday, Permission.Edit);
			permissionProvider.SetState(chkSunday, true);

			permissionProvider.SetEntity(cboServiceTime, Entity.PRIVILIX);
			permissionProvider.SetPermission(cboServiceTime, Permission.Edit);
			permissionProvider.SetState(cboServiceTime, true);

			permissionProvider.SetEntity(cmdSave, Entity.PRIVILIX);
			permissionProvider.SetPermission(cmdSave, Permission.Edit);
			permissionProvider.SetState(cmdSave, true);

			permissionProvider.SetEntity(chkEnableFullSync, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkEnableFullSync, Permission.Edit);
			permissionProvider.SetState(chkEnableFullSync, true);

			permissionProvider.SetEntity(chkNewPatient, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkNewPatient, Permission.Edit);
			permissionProvider.SetState(chkNewPatient, true);

			permissionProvider.SetEntity(chkAutoDeleteGuardians, Entity.PRIVILIX);
			permissionProvider.SetPermission(chkAutoDeleteGuardians, Permission.Edit);
			permissionProvider.SetState(chkAutoDeleteGuardians, true);
		}

	    /// <summary>
	    /// Reads the single PRIVILIXService row and the error state, and shows them in the form. With no
	    /// row, or more than one, it only picks the first time slot and the default age range.
	    /// </summary>
	    private void UpdateGlobalSettings()
		{
	        _hasErrors = _announcementFetcher.HasPRIVILIXErrors();
            var ds = _opusGlobal.MainWebService.GetPRIVILIXService();
			// Only exactly one row is used; with zero or several rows the else branch applies
			// defaults.
			if (ds.Tables["PRIVILIXService"].Rows.Count == 1) {
				var dr = ds.Tables["PRIVILIXService"].Rows[0];

				chkAutomaticImport.Checked = (bool) dr["PRIVILIXAutomaticMode"];

				// The stored value is read as an int mask and each day flag is tested on its own.
				// Checking a box fires ScheduledDaysCheckedChanged, which rebuilds _scheduledDays
				// from the loaded days.
				var scheduledDays = (SelectedDaysToRun) Convert.ToInt32(dr["ScheduledDays"].ToString());
                if (scheduledDays.HasFlag(SelectedDaysToRun.Monday))
				{
				    chkMonday.Checked = true;
				}
                if (scheduledDays.HasFlag(SelectedDaysToRun.Tuesday))
				{
                    chkTuesday.Checked = true;
				}
                if (scheduledDays.HasFlag(SelectedDaysToRun.Wednesday))
				{
				    chkWednesday.Checked = true;
				}
                if (scheduledDays.HasFlag(SelectedDaysToRun.Thursday))
				{
                    chkThursday.Checked = true;
				}
                if (scheduledDays.HasFlag(SelectedDaysToRun.Friday))
                {
                    chkFriday.Checked = true;
                }
                if (scheduledDays.HasFlag(SelectedDaysToRun.Saturday))
                {
                    chkSaturday.Checked = true;
                }
                if (scheduledDays.HasFlag(SelectedDaysToRun.Sunday))
                {
                    chkSunday.Checked = true;
                }
			    
				// The stored time is shown only if its short-time text matches one of the
				// half-hour items exactly.
				cboServiceTime.SelectedItem = ((DateTime) dr["ScheduledTime"]).ToShortTimeString();
				chkEnableFullSync.Checked = dr.Field<bool>("EnableFullSync");
				chkNewPatient.Checked = dr.Field<bool>("ImportNewPatients");
			    chkAutoDeleteGuardians.Checked = dr.Field<bool>("AutoDeleteGuardians");

				var processTime = "";
				if (!dr.IsNull("StartProcessTime"))
					processTime = Convert.ToDateTime(dr["StartProcessTime"]).ToString();
				lblServiceStart.Text = processTime;

                var isFullSyncNow = dr.Field<bool>("FullSyncNow");
                // With errors reported, the end label shows the error text, the full sync date
                // label is left as it is, and no polling starts even if a sync is running.
                if (_hasErrors)
                {
                    SetHasErrorsInGUI(isFullSyncNow);                    
                }
                else
                {
                    processTime = "";
				    if (!dr.IsNull("EndProcessTime"))
                        processTime = Convert.ToDateTime(dr["EndProcessTime"]).ToString();
                    // A sync still running shows the in-progress text instead of the last end
                    // time, and starts polling so the label updates when the sync finishes.
                    if (isFullSyncNow)
                    {
                        lblServiceEnd.Text = Properties.Resources.frmPRIVILIXImportSettings_SyncInProgress;
                        StartFullSyncNowTimer();
                    }
                    else
                    {
                        lblServiceEnd.Text = processTime;
                    }

                    var fullSync = "- n/a -";
                    // The date is shown only when full sync is enabled and a date is stored;
                    // otherwise it shows "- n/a -".
                    if ((bool) dr["EnableFullSync"] && !dr.IsNull("FullSyncDate"))
                        fullSync = Convert.ToDateTime(dr["FullSyncDate"]).ToShortDateString();
                    lblFullSync.Text = fullSync;

                    // Manual start and stop exclude each other: only one of the two buttons is
                    // enabled, depending on whether a sync is running.
                    cmdManualFullSync.Enabled = !isFullSyncNow;
                    btnStopSync.Enabled = isFullSyncNow;
                }

                optAll.Checked = (bool) dr["AllAges"];
                optAge.Checked = !optAll.Checked;
			    // The age boxes can be edited only in the "Include from" mode; in the "All" mode
			    // the stored numbers stay visible but disabled.
			    txtMinAge.Enabled = optAge.Checked;
			    txtMaxAge.Enabled = optAge.Checked;
                txtMinAge.Text = dr["MinAge"].ToString();
                txtMaxAge.Text = dr["MaxAge"].ToString();
			}
			else {
				cboServiceTime.SelectedIndex = 0;
				SetDefaultMinMaxAge();
			}
		}

        private void StartFullSyncNowTimer()
        {
            // Interval is 60000 ms, so the row is polled once a minute.
            _checkFullSyncNowTimer.Interval = 60000;
            // Removing the handler before adding it keeps a single subscription when the timer is
            // started more than once, for example by a second manual sync.
            _checkFullSyncNowTimer.Tick -= FullSyncNowTimerEventProcessor;
            _checkFullSyncNowTimer.Tick += FullSyncNowTimerEventProcessor;
            _checkFullSyncNowTimer.Start();
        }

	    private void StopFullSyncNowTimer()
	    {
            // After Stop, Enabled is false, so a second call (Close followed by FormClosing) does
            // nothing.
            if (_checkFullSyncNowTimer != null &&_checkFullSyncNowTimer.Enabled)
            {
                _checkFullSyncNowTimer.Stop();
                _checkFullSyncNowTimer.Dispose();
            }
	    }

        private void FullSyncNowTimerEventProcessor(Object sender, EventArgs e)
        {
            // Stopped during the web calls so a slow call can't overlap the next tick; it is
            // restarted at the end only if polling must go on.
            _checkFullSyncNowTimer.Stop();
            _hasErrors = _announcementFetcher.HasPRIVILIXErrors();
            var ds = _opusGlobal.MainWebService.GetPRIVILIXService();
            if (ds.Tables["PRIVILIXService"].Rows.Count == 1)
            {
                var dr = ds.Tables["PRIVILIXService"].Rows[0];
                // Polling ends when the row no longer reports a running sync or when errors are
                // reported. A missing or duplicate row keeps polling.
                if (!dr.Field<bool>("FullSyncNow") || _hasErrors)
                {
                    var endProcessTime = "";
                    if (!dr.IsNull("EndProcessTime"))
                        endProcessTime = Convert.ToDateTime(dr["EndProcessTime"]).ToString();
                    else
                        endProcessTime = "EndProcessTime is not set!";

                    var fullSyncDate = "- n/a -";
                    if ((bool)dr["EnableFullSync"] && !dr.IsNull("FullSyncDate"))
                        fullSyncDate = Convert.ToDateTime(dr["FullSyncDate"]).ToShortDateString();

                    // Errors take priority over the end time in the label.
                    if (_hasErrors)
                    {
                        endProcessTime = Properties.Resources.frmPRIVILIXImportSettings_SyncError;
                    }

                    // Marshals the label and button updates onto the UI thread when this runs on
                    // another thread.
                    if (InvokeRequired)
                    {
                        Invoke(new MethodInvoker(() => UpdateGuiAfterSync(endProcessTime, fullSyncDate)));
                    }
                    else
                    {
                        UpdateGuiAfterSync(endProcessTime, fullSyncDate);
                    }
                    return;
                }
            }
            _checkFullSyncNowTimer.Start();
        }

	    /// <summary>
	    /// Shows the result of a finished or failed sync. The manual start button is enabled again
	    /// only when there are no errors, and the error buttons are enabled only when there are
	    /// errors.
	    /// </summary>
	    private void UpdateGuiAfterSync(string endProcessDateTime, string fullSyncDate)
	    {
            lblServiceEnd.Text = endProcessDateTime;
            lblFullSync.Text = fullSyncDate;            
	        cmdManualFullSync.Enabled = !_hasErrors;
            if (_hasErrors)
            {
                btnViewErrors.Enabled = true;
                btnClearErrors.Enabled = true;
            }
	    }

	    /// <summary>
	    /// Called only from the load path. The stop button follows the running state, so a running
	    /// sync can still be stopped while errors are shown.
	    /// </summary>
	    private void SetHasErrorsInGUI(bool isFullSyncNow)
	    {
            lblServiceEnd.Text = Properties.Resources.frmPRIVILIXImportSettings_SyncError;
            btnViewErrors.Enabled = true;
            btnClearErrors.Enabled = true;
            btnStopSync.Enabled = isFullSyncNow;
            cmdManualFullSync.Enabled = false;
	    }

	    /// <summary>
	    /// Reads the row again to decide the start and stop buttons. With no single row, the sync
	    /// is taken as not running.
	    /// </summary>
	    private void ClearHasErrorsInGUI()
	    {
            lblServiceEnd.Text = "";
            btnViewErrors.Enabled = false;
            btnClearErrors.Enabled = false;
            var isFullSyncNow = false;
            var ds = _opusGlobal.MainWebService.GetPRIVILIXService();
            if (ds.Tables["PRIVILIXService"].Rows.Count == 1)
            {
                var dr = ds.Tables["PRIVILIXService"].Rows[0];
                isFullSyncNow = dr.Field<bool>("FullSyncNow");
            }
            cmdManualFullSync.Enabled = !isFullSyncNow;
            btnStopSync.Enabled = isFullSyncNow;            
	    }

		private void cmdSave_Click(System.Object sender, System.EventArgs e)
		{
            if (_opusPrivilixServiceSettings) {
                // When validation fails the flag stays set, so a later Close still asks about
                // unsaved changes.
                if (ValidateSettings())
                {
                    SaveServiceSettings();
                }
                else
                {
                    return;
                }

                _opusPrivilixServiceSettings = false;
			}
		}

		/// <summary>
		/// Expects ValidateSettings to have run first, which guarantees both age boxes parse as
		/// short values. The selected time is parsed with the same culture pattern used to build
		/// the list; the date part is the current day.
		/// </summary>
		private void SaveServiceSettings()
		{
			var scheduledDateTime = DateTime.ParseExact(cboServiceTime.SelectedItem.ToString(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern, System.Globalization.CultureInfo.CurrentCulture);
			var minAge = Convert.ToInt16(txtMinAge.Text);
			var maxAge = Convert.ToInt16(txtMaxAge.Text);
            _opusGlobal.MainWebService.UpdatePRIVILIXService(chkAutomaticImport.Checked, (int)_scheduledDays ,
														scheduledDateTime, chkEnableFullSync.Checked,
														chkNewPatient.Checked, chkAutoDeleteGuardians.Checked,
														optAll.Checked, minAge, maxAge);
		}

        private void cmdClose_Click(object sender, EventArgs e)
        {
            // Polling stops before the question, so it also stays stopped when the user cancels or
            // validation fails.
            StopFullSyncNowTimer();
            if (_opusPrivilixServiceSettings)
            {
                // Yes validates and saves, then closes; No closes without saving; Cancel returns
                // and leaves the form open.
                var result = UserMessage.ShowQuestionCancel(OPUS.UI.General.Properties.Resources.ResText_SaveChanges);
                if (result == DialogResult.Yes)
                {
                    if (ValidateSettings())
                    {
                        SaveServiceSettings();
                    }
                    else
                    {
                        return;
                    }
                }
                else if (result == DialogResult.Cancel)
                {
                    return;
                }
            }
            // Close raises FormClosing, which calls StopFullSyncNowTimer again; that second call
            // has no effect.
            Close();
        }

		#endregion

        #region Public methods

        public override void Translate()
        {
            Text = Properties.Resources.frmPRIVILIXImportSettings_Header;

            cmdManualFullSync.Text = Properties.Resources.frmPRIVILIXImportSettings_ManualFullSync;
            cmdClose.Text = Properties.Resources.frmPRIVILIXImportSettings_Close;
			cmdSave.Text = Properties.Resources.frmPRIVILIXImportSettings_Save;
            chkAutomaticImport.Text = Properties.Resources.frmPRIVILIXImportSettings_AutomaticImport;

            chkMonday.Text = Properties.Resources.frmPRIVILIXImportSettings_Monday;
            chkTuesday.Text = Properties.Resources.frmPRIVILIXImportSettings_Tuesday;
            chkWednesday.Text = Properties.Resources.frmPRIVILIXImportSettings_Wednesday;
            chkThursday.Text = Properties.Resources.frmPRIVILIXImportSettings_Thursday;
            chkFriday.Text = Properties.Resources.frmPRIVILIXImportSettings_Friday;
            chkSaturday.Text = Properties.Resources.frmPRIVILIXImportSettings_Saturday;
            chkSunday.Text = Properties.Resources.frmPRIVILIXImportSettings_Sunday;

            chkEnableFullSync.Text = Properties.Resources.frmPRIVILIXImportSettings_EnableFullSync;
			chkNewPatient.Text = Properties.Resources.frmPRIVILIXImportSettings_NewPatient;
		    chkAutoDeleteGuardians.Text = Properties.Resources.frmPRIVILIXImportSettings_AutoDeleteGuardians;
            lblUpdateInfo.Text = Properties.Resources.frmPRIVILIXImportSettings_UpdateInfo;
			lblStartTime.Text = Properties.Resources.frmPRIVILIXImportSettings_StartTime;

			// Both tooltip resources are formatted with 1 as their single argument.
			toolTip.SetToolTip(chkEnableFullSync, String.Format(Properties.Resources.frmPRIVILIXImportSettings_EnableFullSync_ToolTip, 1));
			toolTip.SetToolTip(chkNewPatient, String.Format(Properties.Resources.frmPRIVILIXImportSettings_NewPatient_ToolTip, 1));

            grpInfo.Text = Properties.Resources.frmPRIVILIXImportSettings_grpInfo;
            lblServiceStartText.Text = Properties.Resources.frmPRIVILIXImportSettings_lblServiceStart;
            lblServiceEndText.Text = Properties.Resources.frmPRIVILIXImportSettings_lblServiceEnd;
            lblFullSyncText.Text = Properties.Resources.frmPRIVILIXImportSettings_lblFullSync;

            btnClearErrors.Text = Properties.Resources.frmPRIVILIXImportSettings_btnClearErrors;
            btnViewErrors.Text = Properties.Resources.frmPRIVILIXImportSettings_btnViewErrors;
            btnStopSync.Text = Properties.Resources.frmPRIVILIXImportSettings_btnStopSync;

            grpAgeGroup.Text = Properties.Resources.frmPRIVILIXImportSettings_grpAgeGroup;
            optAll.Text = Properties.Resources.frmPRIVILIXImportSettings_optAll;
            optAge.Text = Properties.Resources.frmPRIVILIXImportSettings_optAge;
            lblTo.Text = Properties.Resources.frmPRIVILIXImportSettings_lblTo;

		}

		#endregion

		#region EventHandlers

		/// <summary>
		/// Shared by all seven day boxes. Each box's Tag holds its bit: Monday 1, Tuesday 2,
		/// Wednesday 4, Thursday 8, Friday 16, Saturday 32, Sunday 64.
		/// </summary>
		private void ScheduledDaysCheckedChanged(object sender, EventArgs e)
		{
			var chk = (CheckBox) sender;
			var day = (SelectedDaysToRun) Convert.ToInt16(chk.Tag);
			// Checking ORs the bit in. Unchecking XORs it, which clears it because the bit was set
			// when the box was checked. For example, 17 with Friday unchecked becomes 1.
			if (chk.Checked)
				_scheduledDays |= day;
			else
				_scheduledDays ^= day;

			// Unlike the other handlers this ignores _loading, which is why the constructor clears
			// the flag after loading.
			_opusPrivilixServiceSettings = true;
		}

		private void chkAutomaticImport_CheckedChanged(object sender, EventArgs e)
		{
			OnServiceSettingChanged();
		}

		private void cboServiceTime_SelectedIndexChanged(object sender, EventArgs e)
		{
			OnServiceSettingChanged();
		}

		private void OnServiceSettingChanged()
		{
			if (!_loading) {
				_opusPrivilixServiceSettings = true;
			}
		}

		private void chkEnableFullSync_CheckedChanged(object sender, EventArgs e)
		{
			OnServiceSettingChanged();
		}

		private void chkNewPatient_CheckedChanged(object sender, EventArgs e)
		{
			OnServiceSettingChanged();
		}

		private void cmdManualFullSync_Click(object sender, EventArgs e)
		{
		    // Stops if any employee set to receive new children is inactive or has no active
		    // license; the check runs before the confirmation prompt.
		    if (!ValidateBeforeSync())
		        return;

			var dr = UserMessage.ShowWarningQuestion(Properties.Resources.frmPRIVILIXImportSettings_QuestionManualFullSync);
			if (dr == DialogResult.Yes) {
                // Disabled before the trigger call so the sync can't be started twice; polling
                // later enables it again when the sync ends without errors.
                cmdManualFullSync.Enabled = false;
                _opusGlobal.MainWebService.TriggerPRIVILIXFullSync();
				lblServiceEnd.Text = Properties.Resources.frmPRIVILIXImportSettings_SyncInProgress;
				// Shows today's date right away; the next poll replaces it with the stored date.
				lblFullSync.Text = DateTime.Now.ToShortDateString();
                StartFullSyncNowTimer();
			}
		}

		#endregion

        #region Private methods

        private bool ValidateBeforeSync()
        {
            // Collects the NewChildsToEmployee_ID of every announcement area and checks each
            // distinct id once. An empty table passes.
            var newChildIds = _opusGlobal.MainWebService.GetAnnouncementSettings(0).Tables["AnnouncementArea"].AsEnumerable()
                .Select(row => row.Field<int>("NewChildsToEmployee_ID"));
            var distinctNewChildIds = newChildIds.Distinct();

            foreach (var newChildId in distinctNewChildIds)
            {
                // Check if the Employee is inactive
		        var employeeGateway =  new BusinessLogic.Controllers.EmployeeController();

                // Uses the first row of the employee lookup. The first inactive or unlicensed
                // employee found is named in the error, and the rest are not checked.
                var userInfo = employeeGateway.GetEmployeeById(newChildId);
                var name = userInfo.Tables[0].Rows[0]["DisplayedName"].ToString();
                var active = (bool)userInfo.Tables[0].Rows[0]["Active"];
                var active_license = (bool)userInfo.Tables[0].Rows[0]["ActiveLicense"];                
                if (active != true || active_license != true)
                {
                    UserMessage.ShowError(string.Format(Properties.Resources.frmPRIVILIXImportSettings_InactiveEmployeeFound, name));
                    return false;
                }
            }
            return true;
        }

        private bool ValidateSettings()
        {
            // In age mode both boxes must parse as short and lie in 0 to 100, with min not above
            // max. For example, 5 to 18 and 7 to 7 pass, while 18 to 5 or "abc" fail with the same
            // warning.
            if (optAge.Checked)
            {
                var minAge = (short) 0;
                if (!short.TryParse(txtMinAge.Text, out minAge))
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPRIVILIXImportSettings_IncorrectAgeSelection);
                    return false;
                }
                if (minAge < 0 || minAge > 100)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPRIVILIXImportSettings_IncorrectAgeSelection);
                    return false;
                }

                var maxAge = (short) 0;
                if (!short.TryParse(txtMaxAge.Text, out maxAge))
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPRIVILIXImportSettings_IncorrectAgeSelection);
                    return false;
                }
                if (maxAge < 0 || maxAge > 100)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPRIVILIXImportSettings_IncorrectAgeSelection);
                    return false;
                }

                if (minAge > maxAge)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPRIVILIXImportSettings_IncorrectAgeSelection);
                    return false;
                }
            }
            else
            {
                // In "All" mode the boxes are reset to 3 and 20 so SaveServiceSettings can parse
                // them. This fires TextChanged and sets the flag, which cmdSave_Click then clears
                // after saving.
                SetDefaultMinMaxAge();               
            }                       
            return true;
        }

        private void SetDefaultMinMaxAge()
        {
            txtMinAge.Text = MinAge.ToString();
            txtMaxAge.Text = MaxAge.ToString();
        }

        #endregion

        #region EventHandlers

        /// <summary>
        /// Wired to both radio buttons, so one switch fires it twice. It reads optAge directly, so
        /// both calls leave the same state.
        /// </summary>
        private void opt_CheckedChanged(object sender, EventArgs e)
        {
            txtMinAge.Enabled = optAge.Checked;
            txtMaxAge.Enabled = optAge.Checked;
            OnServiceSettingChanged();
        }

        private void txtMinAge_TextChanged(object sender, EventArgs e)
        {
            OnServiceSettingChanged();
        }

        private void txtMaxAge_TextChanged(object sender, EventArgs e)
        {
            OnServiceSettingChanged();
        }

        #endregion

        private void frmPRIVILIXImportSettings_FormClosing(object sender, FormClosingEventArgs e)
        {
            StopFullSyncNowTimer();
        }

        private void btnViewErrors_Click(object sender, EventArgs e)
        {
            // Opens a new non-modal error window on each click.
            var frmPRIVILIXImportErrors = new frmPRIVILIXImportErrors();
            frmPRIVILIXImportErrors.Show();
        }

        private void btnClearErrors_Click(object sender, EventArgs e)
        {
            var announcementModifier = new DataAccess.Main.AnnouncementModifier {LoginInfo = _opusGlobal.LoginInfo};
            // Resets the full sync state and clears the stored errors, then refreshes the buttons
            // from a fresh read of the row.
            announcementModifier.ResetPRIVILIXFullSync();
            announcementModifier.ClearPRIVILIXErrors();
            
            ClearHasErrorsInGUI();
        }

        private void btnStopSync_Click(object sender, EventArgs e)
        {
            // Polling is not stopped here; its next tick reads the row again and updates the
            // labels once the row no longer reports a running sync.
            var accessor = new DataAccess.Main.AnnouncementModifier { LoginInfo = _opusGlobal.LoginInfo };
            accessor.ResetPRIVILIXFullSync();
            UserMessage.ShowInformation(Properties.Resources.frmPRIVILIXImportSettings_btnStopSyncInfo);
            btnStopSync.Enabled = false;
        }

	    private void chkAutoDeleteGuardians_CheckedChanged(object sender, EventArgs e)
	    {
	        OnServiceSettingChanged();
	    }
	}
}
