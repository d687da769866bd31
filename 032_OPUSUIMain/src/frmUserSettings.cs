/*
 * Edits the application-wide login policy in a modal dialog: the choice between Active Directory
 * and the application's own accounts, strong passwords with expiry, logout after inactivity, a
 * failed-login limit, the minimum time between password changes, and PKI login. The constructor
 * translates the texts and, when directory login is in use, fills the domain list. Load then reads
 * the stored values into fields and copies them into the controls. The checkbox and up-down
 * handlers report edits through SetModified, which compares every control with the loaded fields.
 * Code-driven updates raise _updatingData so they don't count as user edits. Toggling Active
 * Directory switches the active membership provider at once; OK saves the settings and the login
 * system, and Cancel rebuilds the provider from the application's current state.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using System.Web.Security;

namespace OPUS.UI.Main
{
    /// <summary>
    /// UsersSettings form definition
    /// </summary>
    internal partial class frmUserSettings : OPUS.UI.General.frmBase
    {
        #region Fields (only accessible within the same class)

        private frmUser _frmUser = null;
        /// <summary>
        /// Guard flag. While it is true, SetModified(true) calls are ignored and the Active
        /// Directory and domain handlers skip their work, so values set by code are not treated as
        /// user edits. Methods that raise it save the previous value and restore it, so nested
        /// calls keep the outer caller's setting.
        /// </summary>
        private bool _updatingData = false;
        /// <summary>
        /// Domain text from the login settings, captured in PreInitialize. ReadDomains reselects it
        /// after reloading the list, and Undo rebuilds the provider with it.
        /// </summary>
        private string _initialDomain = "";
        /// <summary>
        /// True only when SetModified found at least one control that differs from the loaded
        /// values. OK saves only in that case, and Cancel undoes only in that case.
        /// </summary>
        private bool _modified = false;
        /// <summary>
        /// Set by Save from the result of writing the login system. Undo uses it to decide whether
        /// to write the provider type again.
        /// </summary>
        private bool _saved = false;
        /// <summary>
        /// Created in GetSettings during Load and reused by Save, so Save depends on Load having
        /// run first.
        /// </summary>
        private OPUS.Global.OpusSetting _opusSetting = null;
        string _resSaveFailed = "";
        string _resUndoFailed = "";
        string _resSaveChangesQuestion = "";
        string _resEnableActiveDirectory = "";
        string _resDisableActiveDirectory = "";
        string _resChangeActiveDirectoryFailed = "";
        /// <summary>
        /// Stored policy values. GetSettings replaces these initial values on Load, and SetModified
        /// compares the controls against them.
        /// </summary>
        int _settingUserInactivityExpiresMinutes = 30;
        bool _settingUseUserInactivityExpires = false;
        int _settingShortestPeriodPasswordChange = 1;
        bool _settingUseShortestPeriodPasswordChange = false;
        bool _settingUsePKILogin = false;
        int _settingFailedLogins = 5;
        bool _settingUseFailedLogins = false;
        /// <summary>
        /// Raised by SetModified when inactivity logout or its minutes differ from the loaded
        /// values. OK then shows the restart notice.
        /// </summary>
        bool _restartNeeded = false;
        bool _settingUseStrongPassword = false;
        bool _settingUseStrongPasswordExpires = false;
        int _settingStrongPasswordExpires = -1;

        #endregion Fields (only accessible within the same class)


        #region Constructors

        /// <summary>
        /// Initializes the <see cref="frmUserSettings"/> class.
        /// </summary>
        public frmUserSettings(frmUser frmUser)
        {
            _frmUser = frmUser;

            // The controls must exist before Translate writes their texts and before PreInitialize
            // reads the domain box, which the designer binding has already filled from the
            // settings.
            InitializeComponent();

            Translate();
            // Only the domain list is prepared here. The policy values are read later, in Load.
            PreInitialize();
        }

        #endregion Constructors

        #region Private Methods

        /// <summary>
        /// Reads the ten policy values from application-level settings, using the same group key
        /// that Save writes with. Each result is unboxed straight to int or bool, so a stored value
        /// of another type throws InvalidCastException, which Load catches and reports.
        /// </summary>
        private void GetSettings()
        {
            _opusSetting = new OPUS.Global.OpusSetting(false);
            _settingStrongPasswordExpires = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.StrongPasswordExpiresMonth, SettingType.Application);
            _settingUseStrongPassword = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseStrongPassword, SettingType.Application);
            _settingUseStrongPasswordExpires = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseStrongPasswordExpires, SettingType.Application);
            _settingUserInactivityExpiresMinutes = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.InactiveUserExpiresMinutes, SettingType.Application);
            _settingUseUserInactivityExpires = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseInactiveUserExpires, SettingType.Application);
            _settingFailedLogins = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.MaxFailedLogins, SettingType.Application);
            _settingUseFailedLogins = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseMaxFailedLogins, SettingType.Application);
            _settingShortestPeriodPasswordChange = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.ShortestPeriodPasswordChange, SettingType.Application);
            _settingUseShortestPeriodPasswordChange = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseShortestPeriodPasswordChange, SettingType.Application);
            _settingUsePKILogin = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UsePKILogin, SettingType.Application);
        }
        #endregion Private Methods


        #region Private Event Methods

        /// <summary>
        /// Handles the Load event of the frmUserSettings control.
        /// </summary>
        private void frmUserSettings_Load(object sender, EventArgs e)
        {
            // Shows the wait cursor during the settings read. The finally block restores the
            // previous cursor even when loading fails.
            Cursor saveCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                // Order matters here. The fields must be loaded before PostInitialize copies them
                // into the controls, and SetModified(false) afterwards clears any state left by
                // that copying.
                GetSettings();

                PostInitialize();

                SetModified(false);
                // The month list is filled after the reset and with _updatingData false, so
                // SelectedItemChanged does run SetModified. Because the selected month equals the
                // loaded one, nothing is marked modified.
                SetUpDownMonth();
                SetUpDownUserInactivty();
                // Disables the password-policy controls when Active Directory is checked.
                ToggleStrongPassword();
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                HandleError(exc);
            }
            finally
            {
                Cursor.Current = saveCursor;
            }
        }

        private void SetUpDownMonth()
        {
            // Adds items from 12 down to 1, so the list holds months 12 to 1 in that order. The
            // stored month is then selected by its value.
            for (int i = 12; i > 0; i--)
            {
                upDownExpireMonth.Items.Add(i);
            }
            int expireMonth = _settingStrongPasswordExpires;
            upDownExpireMonth.SelectedItem = expireMonth;
        }

        private void SetUpDownUserInactivty()
        {
            // The range is 1 to 1440 minutes, which is one day. Setting Value outside this range
            // throws ArgumentOutOfRangeException, which Load's catch reports.
            upDownInactivityMinutes.Minimum = 1;
            upDownInactivityMinutes.Maximum = 1440;
            upDownInactivityMinutes.Value = _settingUserInactivityExpiresMinutes;
        }

        /// <summary>
        /// Handles the FormClosing event of the frmUserSettings control.
        /// </summary>
        private void frmUserSettings_FormClosing(object sender, FormClosingEventArgs e)
        {
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                // With no effective change, the dialog closes as Cancel and nothing is written.
                if (_modified == true)
                {
                    // A failed Save keeps the dialog open so the user can retry or cancel. Save
                    // has already reported the error.
                    if (Save())
                    {
                        DialogResult = DialogResult.OK;
                        Close();
                    }
                }
                else
                {
                    DialogResult = DialogResult.Cancel;
                    Close();
                }

                // This check runs after the close path above, whatever the outcome of the save, so
                // the notice appears as the dialog closes.
                if (_restartNeeded == true)
                {
                    UserMessage.ShowInformation(Properties.Resources.ResText_RestartApplication_SettingsTakeEffect);
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                HandleError(exc);
            }
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            try
            {
                // Undo is needed only when something changed, because toggling Active Directory
                // has already switched the membership provider.
                if (_modified == true)
                {
                    Undo();
                }

                DialogResult = DialogResult.Cancel;
                Close();
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                HandleError(exc);
            }
        }

        #endregion Private Event Methods


        #region Initialize/Undo/Save Form

        /// <summary>
        /// Initializes the form before setting data.
        /// </summary>
        private void PreInitialize()
        {
            // The flag is saved and restored rather than reset to false, so a caller that already
            // raised it keeps it raised.
            bool saveUpdatingData = _updatingData;

            _updatingData = true;

            try
            {
                OPUS.Global.OpusGlobal opusGlobal = Global.OpusGlobal.Instance();

                // Captured before ReadDomains replaces the list, so the previously used domain can
                // be selected again.
                _initialDomain = cboDomain.Text;

                // Reads the domain list silently: lookup errors are traced rather than shown while
                // the form is being built.
                if (opusGlobal.App.UsesActiveDirectory == true)
                {
                    ReadDomains(true);
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
            }
            finally
            {
                _updatingData = saveUpdatingData;
            }
        }

        /// <summary>
        /// Initializes the form after setting data.
        /// </summary>
        private void PostInitialize()
        {
            bool saveUpdatingData = _updatingData;

            _updatingData = true;

            try
            {
                OpusGlobal opusGlobal = Global.OpusGlobal.Instance();

                // Assigned under _updatingData, so the Active Directory handler neither asks the
                // user nor switches providers here. ToggleStrongPassword still runs from that
                // handler.
                chkActiveDirectory.Checked = opusGlobal.App.UsesActiveDirectory;
                if (global::OPUS.UI.Main.Properties.Settings.Default.CallUpgrade)
                {
                    global::OPUS.UI.Main.Properties.Settings.Default.Upgrade();
                }

                chkUseStrongPassword.Checked = _settingUseStrongPassword;
                chkPasswordExpires.Checked = _settingUseStrongPasswordExpires;
                chkLogoutUserInactive.Checked = _settingUseUserInactivityExpires;

                // The domain label and box are visible only when the application currently uses
                // Active Directory.
                lblDomain.Visible = opusGlobal.App.UsesActiveDirectory;
                cboDomain.Visible = opusGlobal.App.UsesActiveDirectory;
                upDownInactivityMinutes.Value = _settingUserInactivityExpiresMinutes;
                chkFailedLogins.Checked = _settingUseFailedLogins;
                // The designer sets upFailedLogins to a Maximum of 10. A stored value above that
                // throws, and the catch below only traces it, so the controls after this line are
                // left unassigned.
                upFailedLogins.Value = _settingFailedLogins;
                chkShortestPeriodPasswordChange.Checked = _settingUseShortestPeriodPasswordChange;
                upDownShortestPeriodPasswordChange.Value = _settingShortestPeriodPasswordChange;
                chkUsePKILogin.Checked = _settingUsePKILogin;
            }
            catch (Exception exc)
            {
                // Failures are only traced. Load continues with whichever controls were already
                // set.
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
            }
            finally
            {
                _updatingData = saveUpdatingData;
            }
        }

        /// <summary>
        /// Strong-password settings apply only to the application's own accounts, so their controls
        /// are disabled while Active Directory is checked. In that case Save leaves the policy
        /// fields unchanged but still writes the control values.
        /// </summary>
        private void ToggleStrongPassword()
        {
            if (chkActiveDirectory.Checked)
            {
                chkUseStrongPassword.Enabled = false;
                upDownExpireMonth.Enabled = false;
                chkPasswordExpires.Enabled = false;
            }
            else
            {
                chkUseStrongPassword.Enabled = true;
                upDownExpireMonth.Enabled = true;
                chkPasswordExpires.Enabled = true;
            }
        }

        /// <summary>
        /// Saves the form's data.
        /// </summary>
        private bool Save()
        {
            bool result = false;
            Cursor saveCursor = Cursor.Current;

            Cursor.Current = Cursors.WaitCursor;
            // The flag stays raised for the whole save so that SetModified(true) calls from
            // handlers are ignored. The finally block sets it to false rather than restoring an
            // earlier value.
            _updatingData = true;

            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                // A checked box selects the domain provider; an unchecked box selects the
                // application's own provider.
                OpusMembershipProviderType membershipProviderType = OpusMembershipProviderType.Undefined;
                if (chkActiveDirectory.Checked == true)
                {
                    membershipProviderType = OpusMembershipProviderType.Domain;
                }
                else
                {
                    membershipProviderType = OpusMembershipProviderType.Opus;
                    _settingUseStrongPassword = chkUseStrongPassword.Checked;
                    _settingUseStrongPasswordExpires = chkPasswordExpires.Checked;
                    // Unboxing the selected month throws when no month is selected. The outer
                    // catch then reports the save as failed before any setting is written.
                    _settingStrongPasswordExpires = (int)upDownExpireMonth.SelectedItem;
                }

                // All ten settings are written before the login system changes, so they stay
                // stored even if the provider update below fails.
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UseStrongPassword, chkUseStrongPassword.Checked);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UseStrongPasswordExpires, chkPasswordExpires.Checked);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.StrongPasswordExpiresMonth, (int)upDownExpireMonth.SelectedItem);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.InactiveUserExpiresMinutes, (int)upDownInactivityMinutes.Value);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UseInactiveUserExpires, chkLogoutUserInactive.Checked);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.MaxFailedLogins, (int)upFailedLogins.Value);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UseMaxFailedLogins, chkFailedLogins.Checked);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.ShortestPeriodPasswordChange, (int)upDownShortestPeriodPasswordChange.Value);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UseShortestPeriodPasswordChange, chkShortestPeriodPasswordChange.Checked);
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.UsePKILogin, chkUsePKILogin.Checked);

                try
                {
                    // Writes the login-system string to the application record. A false result
                    // means the Application table returned no row.
                    _saved = SetMembershipProviderType(membershipProviderType);

                    if (_saved == true)
                    {
                        // The in-memory provider type and the modified flag change only after the
                        // record has been written.
                        opusGlobal.App.MembershipProviderType = membershipProviderType;
                        SetModified(false);
                        result = true;
                    }
                    else
                    {
                        UserMessage.ShowError(this, _resChangeActiveDirectoryFailed + "\nSave failed.");
                        result = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException exc)
                {
                    System.Diagnostics.Trace.WriteLine("SqlException: " + exc.Message);
                    HandleError(exc, _resChangeActiveDirectoryFailed);
                    result = false;
                }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                    HandleError(exc, _resChangeActiveDirectoryFailed);
                    result = false;
                }
            }
            catch (Exception exc)
            {
                // Errors outside the provider update, such as in the settings writes, are reported
                // with the generic save-failed text.
                HandleError(exc, _resSaveFailed);
                result = false;
            }
            finally
            {
                Cursor.Current = saveCursor;
                _updatingData = false;
            }

            return result;
        }

        /// <summary>
        /// Undoes data changes.
        /// </summary>
        private void Undo()
        {
            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                bool saveUpdating = _updatingData;

                _updatingData = true;
                // Restores the checkbox from the application state under _updatingData so the
                // confirmation handler doesn't run. ToggleStrongPassword still follows from it.
                chkActiveDirectory.Checked = opusGlobal.App.UsesActiveDirectory;

                // Rebuilds the active provider for the restored checkbox, using the domain
                // captured at start. Errors are shown because silent is false.
                InitializeMemberShipProvider(_initialDomain, false);

                // The stored login system can only have changed after a successful Save, so only
                // then is it written again from the application's provider type.
                if (_saved == true)
                {
                    SetMembershipProviderType(opusGlobal.App.MembershipProviderType);
                }

                _updatingData = saveUpdating;
                errorProvider.Clear();
                errorProvider.ClearErrors();
                SetModified(false);
            }
            catch (Exception exc)
            {
                HandleError(exc, _resUndoFailed);
            }
        }

        #endregion Initialize/Close Form


        #region Value Validating and SelectedIndexChanged

        private void chkActiveDirectory_CheckedChanged(object sender, System.EventArgs e)
        {
            // Skipped while code sets the checkbox, which lets the No branch below revert the box
            // without asking again.
            if (_updatingData == false)
            {
                try
                {
                    OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
                    string resQuestion = "";

                    if (chkActiveDirectory.Checked)
                    {
                        resQuestion = _resEnableActiveDirectory;
                    }
                    else
                    {
                        resQuestion = _resDisableActiveDirectory;
                    }

                    DialogResult result = UserMessage.ShowWarningQuestion(this, resQuestion);
                    // Repaints the form after the message box closes and before the possibly slow
                    // domain and provider work starts.
                    this.Refresh();

                    if (result == DialogResult.Yes)
                    {
                        bool isDone = false;

                        // Enabling needs a non-empty domain list, with errors shown to the user.
                        // Disabling needs no lookup.
                        if (chkActiveDirectory.Checked)
                        {
                            isDone = ReadDomains(false);
                        }
                        else
                        {
                            isDone = true;
                        }

                        if (isDone == true)
                        {
                            // The provider switches now, not at Save. Turning Active Directory off
                            // rebuilds the local user store from the external user list; turning
                            // it on points the domain provider at the selected domain.
                            if (InitializeMemberShipProvider(cboDomain.Text, false))
                            {
                                lblDomain.Visible = chkActiveDirectory.Checked;
                                cboDomain.Visible = chkActiveDirectory.Checked;
                                SetModified(true);
                            }
                            else
                            {
                                UserMessage.ShowError(this, _resChangeActiveDirectoryFailed + "\nInitialize failed.");
                            }
                        }
                        else
                        {
                            UserMessage.ShowError(this, _resChangeActiveDirectoryFailed + "\nRead domains failed.");
                        }
                    }
                    else
                    {
                        _updatingData = true;
                        // On No, flips the box back with the guard raised, so the nested handler
                        // call goes straight to ToggleStrongPassword.
                        chkActiveDirectory.Checked = !chkActiveDirectory.Checked;
                        _updatingData = false;
                    }
                }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                    HandleError(exc);
                }
            }

            // Runs on every change, including programmatic ones, so the password controls always
            // follow the checkbox.
            ToggleStrongPassword();
        }

        /// <summary>
        /// Returns true only when the lookup yields at least one domain. The remembered domain is
        /// reselected by exact match, otherwise the first entry: for example, initial "B" with
        /// ["A","B"] selects index 1, and initial "C" selects index 0. The raised guard stops the
        /// selection change from rebuilding the provider.
        /// </summary>
        private bool ReadDomains(bool silent)
        {
            bool result = false;
            Cursor saveCursor = Cursor.Current;

            Cursor.Current = Cursors.WaitCursor;

            bool saveUpdatingData = _updatingData;

            _updatingData = true;

            try
            {
                if (cboDomain.Items.Count != 0)
                {
                    cboDomain.Items.Clear();
                }

                List<string> domainNames = null;

                try
                {
                    // Lookup errors are shown only when silent is false. The list then stays empty
                    // and result stays false.
                    domainNames = OPUS.General.LogonWin32.GetDomainList();

                    if (domainNames.Count != 0)
                    {
                        cboDomain.Items.AddRange(domainNames.ToArray());
                        result = true;
                    }
                }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Exception(7): " + exc);

                    if (!silent) HandleError(exc);
                }

                // Sätt defaultvärde
                if (cboDomain.Items.Count != 0)
                {
                    // FindStringExact returns -1 when the remembered domain is not in the list.
                    int index = cboDomain.FindStringExact(_initialDomain);
                    if (index != -1)
                    {
                        cboDomain.SelectedIndex = index;
                    }
                    else
                    {
                        cboDomain.SelectedIndex = 0;
                    }
                }
                else
                {
                    // The text is cleared along with the selection, so no stale domain reaches
                    // InitializeMemberShipProvider later.
                    cboDomain.Text = "";
                    cboDomain.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception(8): " + exc.Message);
                HandleError(exc);
            }
            finally
            {
                Cursor.Current = saveCursor;
                _updatingData = saveUpdatingData;
            }

            return result;
        }

        private void cboDomain_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Acts only on a user-driven selection of a non-empty domain. Silent mode hides errors
            // from the inner steps, but InitializeMemberShipProvider's outer catch still reports
            // its own errors.
            if (_updatingData == false && cboDomain.SelectedIndex != -1 && cboDomain.Text != "")
            {
                bool saveUpdating = _updatingData;

                _updatingData = true;

                try
                {
                    InitializeMemberShipProvider(cboDomain.Text, true);
               }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                    HandleError(exc);
                }
                finally
                {
                    _updatingData = saveUpdating;
                }
            }
        }

        #endregion Value Validating and SelectedIndexChanged


        #region Membership provider

        /// <summary>
        /// Converts the provider type to the string the application stores, loads the application
        /// dataset through the web service, sets LoginSystem on the first row and saves the dataset
        /// back. Returns false when the table has no rows. Any exception is traced and passed on to
        /// the caller, which is caught in Save.
        /// </summary>
        private bool SetMembershipProviderType(OpusMembershipProviderType membershipProviderType)
        {
            bool result = false;

            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                string loginSystem = "";
                loginSystem = opusGlobal.App.GetMembershipProviderString(membershipProviderType);

                Data.Main.ApplicationDS applicationDS = opusGlobal.MainWebService.GetApplication();
                DataTable dataTableApplication = applicationDS.Tables["Application"];

                if (dataTableApplication.Rows.Count != 0)
                {
                    dataTableApplication.Rows[0]["LoginSystem"] = loginSystem;

                    opusGlobal.MainWebService.SaveApplication(applicationDS);
                    result = true;
                }
                else
                {
                    result = false;
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                throw exc;
            }

            return result;
        }

        /// <summary>
        /// Makes the membership provider that matches the checkbox the active one. Without Active
        /// Directory, it empties the local "OpusProvider" store and refills it from the external
        /// user rows, returning true when at least one user was created or there were no rows. With
        /// Active Directory, it configures "AdProvider" for the given domain and fails on an empty
        /// domain. silent hides error dialogs from the inner steps only.
        /// </summary>
        private bool InitializeMemberShipProvider(string domain, bool silent)
        {
            bool result = false;

            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                if (chkActiveDirectory.Checked == false)
                {
                    OPUS.General.OpusMembershipProvider membershipProvider = null;

                    membershipProvider = System.Web.Security.Membership.Providers["OpusProvider"] as OPUS.General.OpusMembershipProvider;
                    membershipProvider.ApplicationName = "OPUS";

                    try
                    {
                        // Töm nuvarande så att de stämmer med External User senare
                        int totalRecords;
                        // Fetches page 0 with a page size of 1024, so at most 1024 users are
                        // removed. They are copied into an array first, so deleting doesn't change
                        // the collection being looped over.
                        MembershipUserCollection users = membershipProvider.GetAllUsers(0, 1024, out totalRecords);
                        if (users.Count != 0)
                        {
                            MembershipUser[] allUsers = new MembershipUser[users.Count];
                            users.CopyTo(allUsers, 0);
                            foreach (MembershipUser user in allUsers)
                            {
                                if (user != null)
                                {
                                    membershipProvider.DeleteUser(user.UserName, true);
                                }
                            }
                        }


                        // Hämta och skapa External User
                        OPUS.Data.Main.UserDS userDS = null;

                        try
                        {
                            OPUS.General.LoginInfo loginInfo = opusGlobal.LoginInfo;

                            if (loginInfo != null)
                            {
                                // Turns pooling off for the user-list call and afterwards puts
                                // back the value it had before.
                                bool savePooling = loginInfo.Pooling;
                                if (loginInfo.Pooling == true)
                                {
                                    loginInfo.Pooling = false;
                                }
                                userDS = opusGlobal.MainWebService.GetPermissionUserList();
                                if (loginInfo.Pooling != savePooling)
                                {
                                    loginInfo.Pooling = savePooling;
                                }
                            }
                        }
                        catch (System.Data.SqlClient.SqlException exc)
                        {
                            System.Diagnostics.Trace.WriteLine("Exception(1a): " + exc);

                            if (!silent) HandleError(exc);
                        }
                        catch (Exception exc)
                        {
                            System.Diagnostics.Trace.WriteLine("Exception(1b): " + exc);

                            if (!silent) HandleError(exc);
                        }

                        // userDS stays null when LoginInfo is null or the call failed; result then
                        // stays false.
                        if (userDS != null)
                        {
                            if (userDS.ExternalUser.Rows.Count != 0)
                            {
                                foreach (OPUS.Data.Main.UserDS.ExternalUserRow externalUserRow in userDS.ExternalUser.Rows)
                                {
                                    try
                                    {
                                        string username = externalUserRow.Username;
                                        string password = externalUserRow.IsPasswordNull() ? null : externalUserRow.Password;
                                        string displayName = externalUserRow.DisplayName;
                                        MembershipCreateStatus status = MembershipCreateStatus.Success;

                                        // Deletes an existing account with the same name first, so
                                        // CreateUser doesn't fail on a duplicate name.
                                        if (membershipProvider.GetUser(username, false) != null)
                                        {
                                            membershipProvider.DeleteUser(username, true);
                                        }

                                        // Stored passwords are decrypted before the account is
                                        // created. If decryption throws, the stored text is used
                                        // unchanged. Null or empty passwords are passed through as
                                        // they are.
                                        if (password != null && password != "")
                                        {
                                            try
                                            {
                                                password = membershipProvider.DecryptString(password);
                                            }
                                            catch (Exception exc)
                                            {
                                                System.Diagnostics.Trace.WriteLine("Exception(2a): " + exc);
                                            }
                                        }

                                        // Creates the account as approved, with no e-mail,
                                        // question, answer or provider key. The display name goes
                                        // into Comment through a second update call.
                                        MembershipUser membershipUser = membershipProvider.CreateUser(username, password,
                                            null, null, null, true, null, out status);
                                        if (status == MembershipCreateStatus.Success)
                                        {
                                            membershipUser.Comment = displayName;
                                            membershipProvider.UpdateUser(membershipUser);
                                            result = true;
                                        }
                                        else
                                        {
                                            System.Diagnostics.Trace.WriteLine("Status: " + status.ToString());
                                        }
                                    }
                                    catch (Exception exc)
                                    {
                                        System.Diagnostics.Trace.WriteLine("Exception(2b): " + exc);

                                        // A failing row doesn't stop the loop; the remaining rows
                                        // are still processed.
                                        if (!silent) HandleError(exc);
                                    }
                                }
                            }
                            else
                            {
                                result = true;
                            }
                        }
                    }
                    catch (Exception exc)
                    {
                        System.Diagnostics.Trace.WriteLine("Exception(2c): " + exc);

                        if (!silent) HandleError(exc);
                    }

                    // The provider becomes active even when no user could be created.
                    opusGlobal.ActiveMembershipProvider = membershipProvider;
                }
                else if (chkActiveDirectory.Checked)
                {
                    // An empty domain returns false and leaves the active provider unchanged.
                    if (domain != "")
                    {
                        OPUS.General.DomainMembershipProvider domainMembershipProvider = null;

                        domainMembershipProvider = System.Web.Security.Membership.Providers["AdProvider"] as OPUS.General.DomainMembershipProvider;
                        domainMembershipProvider.ApplicationName = "OPUS";
                        domainMembershipProvider.Domain = domain;
                        opusGlobal.ActiveMembershipProvider = domainMembershipProvider;
                        result = true;
                    }
                    else
                    {
                        result = false;
                    }
                }
                else
                {
                    System.Diagnostics.Trace.Assert(false, string.Format("Unsupported MembershipProviderType '{0}'", opusGlobal.App.MembershipProviderType));
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception(3): " + exc);
                HandleError(exc);
            }

            return result;
        }

        #endregion Set Membership provider


        #region Set Data-/Read-only

        /// <summary>
        /// Recomputes _modified. A call with true marks the form modified only if some control
        /// differs from the loaded values, so ticking and then unticking a box leaves it false.
        /// Calls with false always run and clear the flag; calls with true are ignored while
        /// _updatingData is set. The same pass flags a needed restart and may offer the PKI
        /// rollout.
        /// </summary>
        private void SetModified(bool modified)
        {
            if (modified == false || _updatingData == false)
            {
                OPUS.Global.OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

                // A null month counts as unchanged, so a stored month outside the list doesn't
                // mark the form modified.
                _modified = modified && !(
                    chkActiveDirectory.Checked == opusGlobal.App.UsesActiveDirectory &&
                    chkUseStrongPassword.Checked == _settingUseStrongPassword &&
                    chkPasswordExpires.Checked == _settingUseStrongPasswordExpires &&
                    (upDownExpireMonth.SelectedItem == null || (int)upDownExpireMonth.SelectedItem == _settingStrongPasswordExpires) &&
                    chkFailedLogins.Checked == _settingUseFailedLogins && upFailedLogins.Value == _settingFailedLogins &&
                    chkShortestPeriodPasswordChange.Checked == _settingUseShortestPeriodPasswordChange && upDownShortestPeriodPasswordChange.Value == _settingShortestPeriodPasswordChange &&
                    chkLogoutUserInactive.Checked == _settingUseUserInactivityExpires && upDownInactivityMinutes.Value == _settingUserInactivityExpiresMinutes &&
                    chkUsePKILogin.Checked == _settingUsePKILogin);

                // Once set, this flag stays true even if the values are later changed back.
                if (chkLogoutUserInactive.Checked != _settingUseUserInactivityExpires || upDownInactivityMinutes.Value != _settingUserInactivityExpiresMinutes)
                {
                    _restartNeeded = true;
                }

                // The message should only be shown once
                if (chkUsePKILogin.Checked == true && _settingUsePKILogin == false)
                {
                    if (asked == false)
                    {
                        // On Yes, every row of the User table is switched to PKI login directly in
                        // the database. This happens immediately, whether the dialog is later
                        // saved or cancelled.
                        if (MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmUserSettings_ActivatePKILogin1,
                                        OPUS.UI.Main.Properties.Resources.frmUserSettings_ActivatePKILogin2,
                                        MessageBoxButtons.YesNo) == DialogResult.Yes)
                        {
                            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("UPDATE [User] SET UsePKILogin = 1");
                        }
                    }
                    // Set whatever the answer, so a declined prompt isn't shown again in this
                    // dialog.
                    asked = true;
                }
            }
        }

        /// <summary>
        /// Held per form instance, so a new dialog asks again.
        /// </summary>
        bool asked = false;

        #endregion Data-/Read-only


        #region Data Validation

        /// <summary>
        /// Sets the permissions.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                // Ties chkActiveDirectory to the Users entity and the SaveUser permission, then
                // lets the permission provider apply its state to that control.
                permissionProvider.SetEntity(chkActiveDirectory, Entity.Users);
                permissionProvider.SetPermission(chkActiveDirectory, Permission.SaveUser);
                permissionProvider.SetState(chkActiveDirectory, true);
                permissionProvider.ApplyPermissions();
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                HandleError(exc);
            }
        }

        #endregion Data Validation

        #region Translate

        /// <summary>
        /// Translates controls using current culture information.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmUserSettings_Text;
                cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                chkActiveDirectory.Text = Properties.Resources.frmUserSettings_chkActiveDirectory_Text;
                lblDomain.Text = OPUS.UI.General.Properties.Resources.ResText_Domain + ":";

                _resSaveFailed = OPUS.UI.General.Properties.Resources.ResText_SaveFailed;
                _resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;
                // The resource text contains a literal backslash-n, which is replaced by a real
                // line break for message boxes.
                _resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
                _resEnableActiveDirectory = Properties.Resources.frmUserSettings_EnableActiveDirectory;
                _resDisableActiveDirectory = Properties.Resources.frmUserSettings_DisableActiveDirectory;
                _resChangeActiveDirectoryFailed = Properties.Resources.frmUserSettings_ChangeActiveDirectoryFailed;
                chkUseStrongPassword.Text = Properties.Resources.frmUserSettings_UseStrongPassword;
                chkPasswordExpires.Text = Properties.Resources.frmUserSettings_UsePasswordExpires;
                lblMonth.Text = Properties.Resources.frmUserSettings_UsePasswordExpiresMonth;

                chkFailedLogins.Text = Properties.Resources.frmUserSettings_MaxFailedLogins;

                chkShortestPeriodPasswordChange.Text = Properties.Resources.frmUserSettings_ShortestPeriodPasswordChange;
                lblShortestPeriodPasswordChange.Text = Properties.Resources.frmUserSettings_Days;

                // One resource string supplies both the checkbox text and the trailing unit label,
                // split by GetLeftText and GetRightText.
                chkLogoutUserInactive.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmUserSettings_LogoutUserInactive);
                lblInactivityMinutes.Text = OPUS.General.Functions.GetRightText(Properties.Resources.frmUserSettings_LogoutUserInactive);

                chkUsePKILogin.Text = Properties.Resources.frmUserSettings_chkUsePKILogin;
            }
            catch (Exception exc)
            {
                // Errors are only traced. Controls not yet reached keep their designer texts.
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        #endregion Translate

        /// <summary>
        /// Like the other policy handlers, this only reports a possible edit; SetModified decides
        /// whether it counts.
        /// </summary>
        private void chkUseStrongPassword_CheckStateChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        private void upDownExpireMonth_SelectedItemChanged(object sender, EventArgs e)
        {
            SetModified(true);

            // Updated after SetModified, so that call compared against the month held before this
            // change.
            _settingStrongPasswordExpires = (int)upDownExpireMonth.SelectedItem;
        }

        private void chkPasswordExpires_CheckStateChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        /// <summary>
        /// The designer also attaches this handler to chkFailedLogins.CheckStateChanged; both only
        /// report a possible edit.
        /// </summary>
        private void chkLogoutUserInactive_CheckedChanged(object sender, EventArgs e)
        {      
            SetModified(true);
        }

        private void upDownInactivityMinutes_SelectedItemChanged(object sender, EventArgs e)
        {
            try
            {
                SetModified(true);
                // When Value reads zero, the typed text is parsed instead of using the spinner
                // value.
                if ((int)upDownInactivityMinutes.Value == 0)
                {
                    int value = 10;
                    if (Int32.TryParse(upDownInactivityMinutes.Text, out value))
                    {
                        _settingUserInactivityExpiresMinutes = value;
                    }
                    else
                    {
                        _settingUserInactivityExpiresMinutes = value;
                    }
                }
                else
                {
                    // Otherwise the field follows the spinner, after SetModified has compared
                    // against the earlier value.
                    _settingUserInactivityExpiresMinutes = (int)upDownInactivityMinutes.Value;
                }
}
            catch (NullReferenceException)
            {
                // This happens when the user typed zero in the field the first time, and are stepping (using the spinner buttons) on it.
                // If the user typed zero in the field, before he is using the spinner buttons, everything is ok.
                // Setting upDownInactivityMinutes.Value, just sets the Text property of the control, so it doesn't help to check 
                // for zero in the Text- or ValueChanged-Event.
            }
        }

        private void upDownInactivityMinutes_TextChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Reports a possible edit. Save persists the checkbox state as the failed-login switch.
        /// </summary>
        private void chkFailedLogins_CheckedChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        /// <summary>
        /// The designer range limits upFailedLogins to 0 to 10.
        /// </summary>
        private void upFailedLogins_ValueChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        /// <summary>
        /// Reports a possible edit of the minimum-period switch.
        /// </summary>
        private void chkShortestPeriodPasswordChange_CheckedChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        /// <summary>
        /// Reports a possible edit. The day count is saved as an int from Value.
        /// </summary>
        private void upDownShortestPeriodPasswordChange_ValueChanged(object sender, EventArgs e)
        {
            SetModified(true);
        }

        private void chkUsePKILogin_CheckedChanged(object sender, EventArgs e)
        {
            // Ticking this when it was stored as off can trigger the one-time PKI prompt inside
            // SetModified.
            SetModified(true);
        }
    }
}
