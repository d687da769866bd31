/*
 * Windows Forms editor for application user accounts: a filtered user list drives a
 * CurrencyManager over the User table of a UserDS fetched from the main web service, and the bound
 * boxes plus three checked lists (user groups, businesses, employees) show and edit the current
 * row. The shared _updatingData flag silences change handlers while code moves the position or
 * fills controls, and SetModified switches New, Save, Undo and the list so unsaved edits lock
 * navigation until Save, Undo or the OkToLeave prompt settles them. Save validates, links or
 * creates a membership login through CreateMembershipUser and CreateExternalUser, audits
 * user-group changes, sends the changed rows to UpdatePermissionUser and merges the result back.
 * Delete, Undo and the restore-default-user-groups command work on the same data set, and a
 * Denmark installation also asks an SFM controller to lock or refuse SFM admin and assistant
 * choices.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;
using System.Drawing;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Security;
using System.Windows.Forms;
using System.Security.Principal;
using System.Xml.Serialization;
using System.Xml.Linq;
using System.Xml.XPath;
using Microsoft.Win32;

using OPUS.BusinessLogic.Controllers;

using OPUS.Global;
using OPUS.UI.General;

using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OpusGlobal = OPUS.Global.OpusGlobal;

namespace OPUS.UI.Main
{
    public partial class frmUser : frmBase
    {
        /// <summary>
        /// Handles the restore-default-user-groups button. After OkToLeave has settled pending
        /// edits and the operator confirms, a second question picks the source: No sends App.Build
        /// to SpecialFunctionUpdate, while any other answer lets the operator pick a file whose
        /// UserGroup and Permission tables are sent instead. Both paths use CurrentDBReplaceAll and
        /// end with Reload, which refetches both data sets and replays the load sequence so the
        /// form shows the replaced groups.
        /// </summary>
        private void cmdRestoreDefaultUserGroups_Click(object sender, EventArgs e)
        {
            // OkToLeave may save or undo the current edits first; when the operator cancels its
            // prompt, or the save fails, nothing here runs.
            if (OkToLeave())
            {
                DialogResult res = UserMessage.ShowWarningQuestion(
                    this, _resRestoreDefaultUserGroups);
                // Refresh repaints the form at once, before the blocking web-service work below
                // starts.
                this.Refresh();

                if (res == DialogResult.Yes)
                {
                    // The previous cursor is kept so the finally block can restore it whichever
                    // path or exception ends the work.
                    Cursor oldcursor = Cursor.Current;
                    Cursor.Current = Cursors.WaitCursor;

                    try
                    {
                        OpusGlobal globals = OpusGlobal.Instance();

                        // Any answer other than No, not only Yes, takes the file branch below.
                        DialogResult res2 = UserMessage.ShowQuestion(Properties.Resources.UpdateGroupsFromExternSupply);

                        if (res2 == DialogResult.No)
                        {
                            // This branch sends no data set at all; the SpecialFunctionUpdate
                            // overload is given the application's build value instead.
                            globals.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.SetActiveUsergroups, globals.App.Build,
                                                                         eSpecialFunctionUpdateOption.CurrentDBReplaceAll);
                        }
                        else
                        {
                            // Cancelling the file dialog skips the update entirely, but Reload
                            // below still runs.
                            System.Windows.Forms.OpenFileDialog lOpenFileDialog = new OpenFileDialog();
                            var dialogResult = lOpenFileDialog.ShowDialog();

                            if (dialogResult == DialogResult.OK)
                            {
                                var fileData = new DataSet();
                                // Each call reads one named table from the chosen file into
                                // fileData; the lookup below expects a table called Permission to
                                // exist in fileData afterwards.
                                OPUS.General.DBFunctions.FillAccessTable(fileData, lOpenFileDialog.FileName, "UserGroup", true);
                                OPUS.General.DBFunctions.FillAccessTable(fileData, lOpenFileDialog.FileName, "Permission", true);

                                DataTable dt = fileData.Tables["Permission"];

                                DataRow[] foundRows;
                                // An enum's GetHashCode returns its underlying integer, so the
                                // filter matches Permission rows whose PermissionEntity_ID equals
                                // the numeric value of Entity.OPXHelsedirektoratetMainKITab.
                                foundRows = dt.Select("PermissionEntity_ID=" + Entity.OPXHelsedirektoratetMainKITab.GetHashCode().ToString());

                                // Delete Permission with Permissionentityid 117 from datatable
                                for (int i = 0; i < foundRows.Length; i++)
                                {
                                    // Select returned a separate array, so removing rows from the
                                    // table while walking it does not shift the entries still to
                                    // visit.
                                    DataRow row = foundRows[i];
                                    fileData.Tables["Permission"].Rows.Remove(row);
                                }

                                // The file data, minus the removed permission rows, goes out with
                                // the same CurrentDBReplaceAll option as the other branch.
                                globals.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.SetActiveUsergroups, fileData,
                                                                             eSpecialFunctionUpdateOption.CurrentDBReplaceAll);
                            }
                        }

                        // Runs whether or not a file was chosen, re-reading users and groups from
                        // the web service and reselecting a user.
                        Reload();
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine("Exception: " + ex.Message);
                        this.HandleError(ex);
                    }
                    finally
                    {
                        Cursor.Current = oldcursor;
                    }
                }
            }
        }

        #region Fields

        /// <summary>
        /// Currency manager for the User table of _dsUser. Every bound detail control uses _dsUser
        /// with a 'User.' path, so this manager's Position decides which user all of them show. It
        /// stays null until RebindDataSet runs, and most methods test for that first.
        /// </summary>
        private BindingManagerBase _bindingManager;
        /// <summary>
        /// Working copy of users, their ExternalUser login rows and the three link tables, fetched
        /// by PreInitialize and edited in place until Save or Delete sends the changes with
        /// UpdatePermissionUser.
        /// </summary>
        private UserDS _dsUser;
        /// <summary>
        /// User groups offered as items in ctrlUserGroups; Save looks groups up by GUID on the
        /// server rather than in this set.
        /// </summary>
        private UserGroupDS _dsUserGroup;
        /// <summary>
        /// Suppresses change handlers while code, not the operator, alters controls or the binding
        /// position. Methods that set it mostly save the previous value and restore it in finally,
        /// so a nested call leaves an outer suppression in place; SetDefaults, New, Save and Undo
        /// set it explicitly instead.
        /// </summary>
        private bool _updatingData = false;

        /// <summary>
        /// Translated 'none' text shown in the external-name box when a user has no login;
        /// ValidateFields refuses it, case-insensitively, as a login name.
        /// </summary>
        private string _resNone = "";
        /// <summary>
        /// Shown when a login row exists but no name can be displayed; unlike the other _res texts
        /// it is not loaded in Translate, and ValidateFields refuses it as a login name too.
        /// </summary>
        private string _resNA = "n/a";
        /// <summary>
        /// Translated 'new' text passed to AddUserRow for a new row; a display name still equal to
        /// it fails validation, and CreateExternalUser replaces a user or full name that still
        /// holds it.
        /// </summary>
        private string _resNew = "";
        private string _resDeleteUser = "";
        /// <summary>
        /// Filled in SetPermissions from the user-module permission; it decides the initial state
        /// of the user list.
        /// </summary>
        private bool _hasAllAccess = false;
        /// <summary>
        /// Marker text put into the password boxes when no password is being entered.
        /// CreateMembershipUser and CreateExternalUser read this exact text as 'no new password',
        /// so a password box holding it leaves the stored password alone.
        /// </summary>
        private const string _defaultPassword = "-*_^_*-";
        private string _resNotValidUserName = "";
        private string _resNotValidEmptyUserName = "";
        private string _resNotValidUserNamePrefix = "";
        private string _resNotUniqueUserName = "";
        private string _resNotValidEmptyShortName = "";
        private string _resNotUniqueShortName = "";
        private string _resNotValidDisplayName = "";
        /// <summary>
        /// The only message text loaded from resources in its initializer rather than in Translate.
        /// </summary>
        private string _resNotValidEmail = Properties.Resources.frmUser_NotValidEmail; 
        private string _resNotValidPIN = "";
        private string _resCreateFailed = "";
        private string _resSaveFailed = "";
        private string _resDeleteFailed = "";
        private string _resUntouchableUser = "";
        private string _resUndoFailed = "";
        private string _resChangePasswordFailed = "";
        private string _resSaveChangesQuestion = "";
        private string _resRestoreDefaultUserGroups = "";

        /// <summary>
        /// Width the form is set to on each load, after the business and employee panels have been
        /// hidden.
        /// </summary>
        private const int _shrinkedThisWidth = 730;
        /// <summary>
        /// Settings store read by GetSettings, cmdSettings_Click and
        /// UpdateSelectedUserPasswordExpiry and written by chkHideInactive_CheckedChanged; it is
        /// created in GetSettings, so those members need the form to have loaded first.
        /// </summary>
        private OpusSetting _opusSetting;
        /// <summary>
        /// Mirror of the hide-inactive setting; the FillUserLists calls from load, New, Save,
        /// Delete and Undo pass it, while the search controls pass the check box's state directly.
        /// </summary>
        private Boolean _settingShowOnlyActiveUsers;
        /// <summary>
        /// Read on load; here it only decides whether the PKI login check box is visible.
        /// </summary>
        private Boolean _settingUsePKILogin;
        /// <summary>
        /// True when the selected user was inactive when loaded. With _userReactivated it decides
        /// in Save whether the user's password expiry is renewed.
        /// </summary>
        private Boolean _userLoadedAsInactive;
        /// <summary>
        /// Set when the Active box is toggled for a user that was loaded as inactive, and by New;
        /// Save then calls UpdateSelectedUserPasswordExpiry for the user's login.
        /// </summary>
        private Boolean _userReactivated;
        /// <summary>
        /// Set when the operator edits the password box; only then does Save ask PasswordValidator
        /// for the history check. Cleared after a successful save, and left false by New because
        /// its password blanking runs with handlers suppressed.
        /// </summary>
        private bool _passwordchanged;
        /// <summary>
        /// True when the form was opened before anyone logged in; it keeps the e-prescription and
        /// SFM boxes disabled and stops Save raising the e-prescription user-info event.
        /// </summary>
        private bool _isBeforeLogin;
        /// <summary>
        /// Null unless the country is Denmark and the controller could be obtained; while it is
        /// null, LockSFMControls, the inactivation test in chkActive_CheckedChanged and the SFM
        /// registration lookups are skipped.
        /// </summary>
        private SfmController _sfmController;

        private OPUS.UI.General.OpusButton cmdUndo;
        private OPUS.UI.General.OpusButton cmdSave;
        private OPUS.UI.General.OpusButton cmdDelete;
        private OPUS.UI.General.OpusButton cmdNew;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusListBox lstUsers;
        private OPUS.UI.General.OpusLabel lblUsers;
        private OPUS.UI.General.OpusCheckBox chkAllEmployees;
        private OPUS.UI.General.ctrlCheckedListBox ctrlEmployees;
        private OPUS.UI.General.OpusLabel lblRelatedEmployees;
        private OPUS.UI.General.ctrlCheckedListBox ctrlBusinesses;
        private OPUS.UI.General.OpusLabel lblUserGroups;
        private OPUS.UI.General.ctrlCheckedListBox ctrlUserGroups;
        private OPUS.UI.General.OpusComboBox cboDefaultEmployee;
        private OPUS.UI.General.OpusLabel lblDefaultEmployee;
        private OPUS.UI.General.OpusCheckBox chkActive;
        private OPUS.UI.General.OpusTextBox txtUserName;
        private OPUS.UI.General.OpusButton cmdOpenExternalUser;
        private OPUS.UI.General.OpusLabel lblBusinesses;
        private OPUS.UI.General.OpusCheckBox chkAllBusinesses;
        private OPUS.UI.General.OpusGroupBox grpUser;
        private OPUS.UI.General.OpusLabel lblExternalUserName;
        private OPUS.UI.General.OpusLabel lblUserName;
        private OPUS.UI.General.OpusTextBox txtName;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusTextBox txtExternalUserName;
        private OPUS.UI.General.OpusLabel lblPassword;
        private OPUS.UI.General.OpusLabel lblConfirmPassword;
        private OPUS.UI.General.OpusTextBox txtShortName;
        private OPUS.UI.General.OpusLabel lblShortName;
        private OPUS.UI.General.OpusTextBox txtUserID;
        private OPUS.UI.General.OpusButton cmdRestoreDefaultUserGroups;
        private OPUS.UI.General.OpusButton cmdSettings;
        private OPUS.UI.General.OpusLabel lblPIN;
        public OpusSSN ssnPIN;
        private OPUS.UI.General.OpusTextBox txtEmail;
        private OPUS.UI.General.OpusLabel lblEmail;
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusCheckBox chkForceUserToChangePassword;
        private OPUS.UI.General.OpusCheckBox chkUserGroupExpires;
        private OPUS.UI.General.OpusDateTimePickerNullable dateTimeUserGroupExpires;
        private OPUS.UI.General.OpusCheckBox chkHideInactive;
        private OPUS.UI.General.OpusGroupBox grpSearch;
        private OPUS.UI.General.OpusTextBox txtSearchFirstLastName;
        private OPUS.UI.General.OpusLabel lblSearchFirstLastname;
        private OPUS.UI.General.OpusButton btnSearch;
        private OPUS.UI.General.OpusButton btnClear;
        internal OPUS.UI.General.OpusTextBox txtPassword;
        internal OPUS.UI.General.OpusTextBox txtConfirmPassword;
        private OPUS.UI.General.OpusCheckBox chkUsePKIlogin;
        private OPUS.UI.General.OpusCheckBox chkEprescriptionPrescriber;
        private OPUS.UI.General.OpusCheckBox chkEprescriptionAssistant;
        private OPUS.UI.General.OpusGroupBox grpCopySettings;
        private OPUS.UI.General.OpusComboBox cboCopyUserSettings;
        private OPUS.UI.General.OpusCheckBox chkAnonymizedTimebook;
        private OPUS.UI.General.OpusCheckBox chkSFMAdmin;
        private OPUS.UI.General.OpusCheckBox chkSfmAssistant;

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// The order matters: Translate fills the _res texts before SetPermissions and
        /// PreInitialize run, and PreInitialize only fetches the data sets, while controls are
        /// filled later in frmUser_Load. isBeforeLogin defaults to false for the normal, logged-in
        /// use.
        /// </summary>
        public frmUser(Boolean isBeforeLogin = false)
        {
            _isBeforeLogin = isBeforeLogin;
            InitializeComponent();
            // Starts the expiry picker at the current time; the ExpiryDate binding replaces the
            // value once a user is shown.
            this.dateTimeUserGroupExpires.Value = DateTime.Now;
            Translate();
            SetPermissions();
            PreInitialize();

            // Only a Denmark installation tries to get an SFM controller.
            if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
            {
                try
                {
                    // A failure leaves _sfmController null, which turns off SFM locking and the
                    // SFM registration checks without telling the operator.
                    _sfmController = OpusGlobal.Instance().GetSfmController(null, null);
                }
                catch
                {
                    // Failed to connect to SFM controller. No action
                }
            }
        }

        /// <summary>
        /// Sets visibility and layout that do not depend on the selected user. The KI variant moves
        /// the user list down to make room for the search box at the top; e-prescription boxes
        /// appear only when UseFM is on, and otherwise the SFM assistant box appears instead. SFM
        /// admin and anonymized timebook boxes are shown either way.
        /// </summary>
        private void GUISettings()
        {
            if (OpusGlobal.Instance().IsKI())
            {
                // The list is moved and shortened so it sits below grpSearch, which is placed
                // where the list started.
                lstUsers.Location = new Point(8, 142);
                lstUsers.Size = new Size(152, 303);
                lblUsers.Location = new Point(5, 116);
                grpSearch.Location = new Point(8, 24);
                grpSearch.Visible = true;
            }

            chkSFMAdmin.Visible = true;

            if (OPUS.BusinessLogic.Const.General.UseFM)
            {
                chkEprescriptionAssistant.Visible = true;
                chkEprescriptionPrescriber.Visible = true;
            }
            else
            {
                chkEprescriptionAssistant.Visible = false;
                chkEprescriptionPrescriber.Visible = false;
                chkSfmAssistant.Visible = true;
            }

            chkAnonymizedTimebook.Visible = true;
        }

        /// <summary>
        /// Reads two application settings through a new OpusSetting. Both results are cast straight
        /// to Boolean, so an absent or non-boolean value throws, which frmUser_Load catches and
        /// reports.
        /// </summary>
        private void GetSettings()
        {
            _opusSetting = new OpusSetting(false);
            _settingShowOnlyActiveUsers = (Boolean)_opusSetting.GetSetting(
                9000, (byte)OtherSettings.HideInactiveUsersFromList, SettingType.Application);

            // When this assignment changes the box's state, chkHideInactive_CheckedChanged runs,
            // writing the value back and filling both user lists from the already loaded _dsUser
            // before PostInitialize fills them again.
            chkHideInactive.Checked = _settingShowOnlyActiveUsers;

            _settingUsePKILogin = (Boolean)_opusSetting.GetSetting(
                9000, (byte)OtherSettings.UsePKILogin, SettingType.Application);
            // The PKI box is hidden entirely when the setting is off, but its binding to
            // UsePKILogin stays in place.
            chkUsePKIlogin.Visible = _settingUsePKILogin;
        }

        /// <summary>
        /// Load sequence, also replayed by Reload: layout, clear, settings, PostInitialize (lists,
        /// bindings, binding manager), delete state, defaults. It then selects the logged-in user,
        /// or the first entry when that user is filtered out, so lstUser_SelectedIndexChanged loads
        /// the chosen user into the controls.
        /// </summary>
        private void frmUser_Load(object sender, EventArgs e)
        {
            // GUISettings runs before the try, so a failure in it is not reported through
            // HandleError here.
            GUISettings();
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {

                OpusGlobal globals = OpusGlobal.Instance();
                
                Clear();
                GetSettings();
                PostInitialize();
                SetDeleteEnabled();
                // SetDefaults ends by setting _updatingData to false unconditionally, so the
                // selection change below is processed.
                SetDefaults();
                // Clearing works even with no current user, because SetModified applies a false
                // value unconditionally.
                SetModified(false);

                if (lstUsers.Items.Count != 0)
                {
                    int userid = globals.ActiveUser.UserID;
                    int index = FindIndex(userid);
                    if (index != -1)
                    {
                        // Setting -1 first guarantees a SelectedIndexChanged even when index
                        // equals the current selection, as can happen on Reload.
                        lstUsers.SelectedIndex = -1;
                        lstUsers.SelectedIndex = index;
                    }
                    else
                    {
                        lstUsers.SelectedIndex = -1;
                        lstUsers.SelectedIndex = 0;
                    }

                    SetButtonsNewOnly(false);
                }
                else
                {
                    // With no users at all, the editor is emptied and only New remains usable.
                    txtExternalUserName.Text = _resNone;
                    cboDefaultEmployee.SelectedValue = -1;
                    SetButtonsNewOnly(true);
                }

                // The business and employee panels are hidden on every load, and the form is then
                // narrowed to _shrinkedThisWidth.
                lblBusinesses.Visible =
                    chkAllBusinesses.Visible =
                    ctrlBusinesses.Visible = false;
                lblRelatedEmployees.Visible =
                    chkAllEmployees.Visible =
                    ctrlEmployees.Visible = false;

                Width = _shrinkedThisWidth;

                lblPIN.Visible = true;
                ssnPIN.Visible = true;

                // Focus goes to New when there is nothing to select, otherwise to the list.
                if (lstUsers.Items.Count == 0)
                {
                    cmdNew.Select();
                }
                else
                {
                    lstUsers.Select();
                }

            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);

            }
            finally
            {
                // Runs in finally so the SFM boxes are locked or released even when loading
                // failed.
                LockSFMControls();
                Cursor.Current = oldcursor;
            }
        }

        /// <summary>
        /// Closing, including through cmdClose, is cancelled when OkToLeave returns false: the
        /// operator chose Cancel at the save prompt, or Save failed.
        /// </summary>
        private void frmUser_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!OkToLeave())
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Refetches both data sets and replays frmUser_Load on the existing controls; used after
        /// the user groups are restored and after the settings dialog closes with OK.
        /// </summary>
        private void Reload()
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                PreInitialize();
                // Calls the Load handler directly, so everything it does, including Clear,
                // rebinding and selecting the logged-in user, is repeated.
                frmUser_Load(this, EventArgs.Empty);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
            }
        }

        /// <summary>
        /// Resets the editor parts that are not data-bound: user-group checks, both All boxes, the
        /// external name and the default employee. Bound fields keep showing the current row.
        /// </summary>
        private void Clear()
        {
            ctrlUserGroups.CheckAll(false);
            chkAllBusinesses.Checked = false;
            chkAllEmployees.Checked = false;
            txtExternalUserName.Text = _resNone;
            // -1 selects no employee; SetControls and cboDefaultEmployee_SelectedIndexChanged use
            // the same value for 'none'.
            cboDefaultEmployee.SelectedValue = -1;
        }

        /// <summary>
        /// Fetches the permission-user list and the user-group list from the main web service. A
        /// failure is only traced, leaving the previous data sets in place (null on first use);
        /// later steps then show stale data or fail and report through HandleError.
        /// </summary>
        private void PreInitialize()
        {
            // The caller's flag is saved so the finally block restores it instead of forcing
            // false.
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                _dsUser = globals.MainWebService.GetPermissionUserList();
                _dsUserGroup = globals.MainWebService.GetUserGroupList();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            finally
            {
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// Fills the user lists and the default-employee combo, binds the detail controls, sets the
        /// expiry picker format and finally creates the binding manager, which frmUser_Load's
        /// selection step then relies on. Exceptions are only traced, so a partial setup is not
        /// reported to the operator.
        /// </summary>
        private void PostInitialize()
        {
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                FillUserLists(_settingShowOnlyActiveUsers);
                LoadComboBox.LoadCboEmployee(ref cboDefaultEmployee, 0, false, true, false, false);
                // Starts with no default employee until a user is selected and SetControls sets
                // the row's value.
                cboDefaultEmployee.SelectedValue = -1;
                SetDataBoundControls();
                InitializeDateTimePickerExpiry();
                RebindDataSet();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            finally
            {
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// Removes every binding added by SetDataBoundControls, so moving the binding position does
        /// not push each row into the controls. FindPosition calls it before walking positions and
        /// restores the bindings through SetDataBoundControls afterwards.
        /// </summary>
        private void ClearDataBindings()
        {
            bool tmpupdatingData = _updatingData;
            _updatingData = true;
            try
            {
                txtUserID.DataBindings.Clear();
                txtUserName.DataBindings.Clear();
                txtShortName.DataBindings.Clear();
                txtName.DataBindings.Clear();
                ssnPIN.DataBindings.Clear();
                chkActive.DataBindings.Clear();
                chkForceUserToChangePassword.DataBindings.Clear();
                chkUsePKIlogin.DataBindings.Clear();
                chkUserGroupExpires.DataBindings.Clear();
                dateTimeUserGroupExpires.DataBindings.Clear();
                chkEprescriptionAssistant.DataBindings.Clear();
                chkEprescriptionPrescriber.DataBindings.Clear();
                chkSFMAdmin.DataBindings.Clear();
                chkSfmAssistant.DataBindings.Clear();
                chkAnonymizedTimebook.DataBindings.Clear();
                txtEmail.DataBindings.Clear();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// Binds each detail control to a User column through _dsUser and a 'User.' path, so they
        /// all follow _bindingManager, and points the three checked lists at their link tables
        /// keyed by User_ID. Does nothing when PreInitialize could not load _dsUser.
        /// </summary>
        private void SetDataBoundControls()
        {
            try
            {

                if (_dsUser != null)
                {
                    // Each binding is cleared before it is added because a control property can
                    // carry only one binding; adding a second Text binding to the same box would
                    // throw.
                    txtUserID.DataBindings.Clear();
                    txtUserID.DataBindings.Add("Text", _dsUser, "User.UserID");

                    txtUserName.DataBindings.Clear();
                    txtUserName.DataBindings.Add("Text", _dsUser, "User.UserName");

                    txtShortName.DataBindings.Clear();
                    txtShortName.DataBindings.Add("Text", _dsUser, "User.ShortName");

                    txtName.DataBindings.Clear();
                    txtName.DataBindings.Add("Text", _dsUser, "User.FullName");

                    ssnPIN.DataBindings.Clear();
                    ssnPIN.DataBindings.Add("Text", _dsUser, "User.PersonalIdentityNumber");

                    chkActive.DataBindings.Clear();
                    chkActive.DataBindings.Add("Checked", _dsUser, "User.Active");

                    chkForceUserToChangePassword.DataBindings.Clear();
                    chkForceUserToChangePassword.DataBindings.Add("Checked", _dsUser, "User.ForceUpdatePassword");

                    chkUserGroupExpires.DataBindings.Clear();
                    // Expires and ExpiryDate are bound separately; ValidateFields sets ExpiryDate
                    // to null whenever Expires is unchecked.
                    chkUserGroupExpires.DataBindings.Add("Checked", _dsUser, "User.Expires");
                    dateTimeUserGroupExpires.DataBindings.Clear();
                    dateTimeUserGroupExpires.DataBindings.Add("Value", _dsUser, "User.ExpiryDate");

                    chkUsePKIlogin.DataBindings.Clear();
                    chkUsePKIlogin.DataBindings.Add("Checked", _dsUser, "User.UsePKILogin");

                    chkEprescriptionAssistant.DataBindings.Clear();
                    chkEprescriptionAssistant.DataBindings.Add("Checked", _dsUser, "User.EprescriptionAssistant");
                    chkEprescriptionPrescriber.DataBindings.Clear();
                    chkEprescriptionPrescriber.DataBindings.Add("Checked", _dsUser, "User.EprescriptionPrescriber");

                    chkSFMAdmin.DataBindings.Clear();
                    chkSFMAdmin.DataBindings.Add("Checked", _dsUser, "User.SfmAdmin");

                    chkSfmAssistant.DataBindings.Clear();
                    chkSfmAssistant.DataBindings.Add("Checked", _dsUser, "User.SfmAssistant");

                    chkAnonymizedTimebook.DataBindings.Clear();
                    chkAnonymizedTimebook.DataBindings.Add("Checked", _dsUser, "User.AnonymizedTimebook");


                    txtEmail.DataBindings.Clear();
                    txtEmail.DataBindings.Add("Text", _dsUser, "User.Email");

                    // Items come from _dsUserGroup with UserGroupGUID as the value;
                    // lnkUserUserGroup with its UserGroup_GUID and User_ID columns is handed to
                    // the list to map the current user's checks, and SetControls later supplies
                    // the user id through ForeignBaseValue before Load.
                    ctrlUserGroups.DataSource = this._dsUserGroup.UserGroup;
                    ctrlUserGroups.DisplayMember = "UserGroupName";
                    ctrlUserGroups.ValueMember = "UserGroupGUID";
                    ctrlUserGroups.ForeignDataTable = _dsUser.lnkUserUserGroup;
                    ctrlUserGroups.ForeignValueColumn = "UserGroup_GUID";
                    ctrlUserGroups.ForeignBaseColumn = "User_ID";

                    // Business and employee items come from LoadComboBox, and their checks from
                    // the matching link tables, wired the same way as the user groups.
                    General.LoadComboBox.LoadCtrlCheckedLstBusiness(ref ctrlBusinesses);
                    ctrlBusinesses.ForeignDataTable = _dsUser.lnkPermissionUserBusiness;
                    ctrlBusinesses.ForeignValueColumn = "Business_ID";
                    ctrlBusinesses.ForeignBaseColumn = "User_ID";

                    General.LoadComboBox.LoadCtrlCheckedLstEmployee(ref ctrlEmployees, 0, 0);
                    ctrlEmployees.ForeignDataTable = _dsUser.lnkPermissionUserEmployee;
                    ctrlEmployees.ForeignValueColumn = "Employee_ID";
                    ctrlEmployees.ForeignBaseColumn = "User_ID";

                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            } 
            
        }

        /// <summary>
        /// Sets the login-related controls for the authentication mode: with Active Directory the
        /// external-user picker is shown and the password boxes are hidden and may be empty;
        /// otherwise the reverse. Both password boxes start with the marker text, and the user name
        /// stays read-only until New unlocks it.
        /// </summary>
        private void SetDefaults()
        {
            try
            {
                this._updatingData = true;

                OpusGlobal globals = OpusGlobal.Instance();

                txtUserID.Visible = false;

                // The picker is editable only while its Expires box is checked;
                // chkUserGroupExpires_CheckedChanged keeps the two in step afterwards.
                this.dateTimeUserGroupExpires.Enabled = chkUserGroupExpires.Checked;

                lblExternalUserName.Visible = globals.App.UsesActiveDirectory;
                txtExternalUserName.Visible = globals.App.UsesActiveDirectory;
                cmdOpenExternalUser.Visible = globals.App.UsesActiveDirectory;

                lblPassword.Visible = !globals.App.UsesActiveDirectory;
                txtPassword.Visible = !globals.App.UsesActiveDirectory;
                lblConfirmPassword.Visible = !globals.App.UsesActiveDirectory;
                txtConfirmPassword.Visible = !globals.App.UsesActiveDirectory;

                txtPassword.Text = _defaultPassword;
                // The password boxes are allowed to be empty only when they are hidden for Active
                // Directory.
                errorProvider.SetAllowEmpty(txtPassword, globals.App.UsesActiveDirectory);
                txtConfirmPassword.Text = _defaultPassword;
                errorProvider.SetAllowEmpty(txtConfirmPassword, globals.App.UsesActiveDirectory);

                txtUserName.ReadOnly = true;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                // Forces false instead of restoring a saved value; frmUser_Load relies on handlers
                // being live afterwards.
                _updatingData = false;
            }
        }

        #endregion

        #region EventHandlers

        /// <summary>
        /// Close goes through FormClosing, so OkToLeave can still stop it.
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            New();
        }

        /// <summary>
        /// The Save result is discarded here; Save has already shown any failure.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            Save();
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            Delete();
        }

        #endregion

        #region Actions

        /// <summary>
        /// Adds an unsaved user row, lists it, moves the binding manager onto it and opens the
        /// editor for typing: the user name becomes editable, an Active Directory installation
        /// immediately opens the external-user picker, and otherwise the password boxes are
        /// emptied. The form is then marked modified, which locks the user list until Save or Undo.
        /// </summary>
        private void New()
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();
                // Shows the copy-settings panel; Save reads its visibility to decide whether to
                // copy groups and settings from the chosen template user.
                grpCopySettings.Visible = true;

                // Clear runs with handlers suppressed so unchecking the groups and All boxes does
                // not mark the form modified.
                _updatingData = true;
                
                Clear();

                _updatingData = false;

                // AddDataRow returns null when AddUserRow throws; both failure branches below
                // blank the user name and report _resCreateFailed.
                DataRow newdr = AddDataRow();
                if (newdr != null)
                {
                    int userid = (int)newdr["UserID"];

                    // Refilled so the new row appears in the list, subject to the same active and
                    // search filters as any other row.
                    FillUserLists(_settingShowOnlyActiveUsers);

                    // FindPosition walks the binding manager rather than the list, because the
                    // list is sorted and filtered differently from the bound table.
                    int position = FindPosition(userid);
                    if (position != -1)
                    {
                        _updatingData = true;
                        // The position is set with handlers suppressed and CurrentChanged is then
                        // called directly, so the non-bound parts are loaded once, for the new
                        // row.
                        _bindingManager.Position = position;
                        _updatingData = false;

                        CurrentChanged();

                        DataRow dr = ((DataRowView)_bindingManager.Current).Row;

                        txtUserName.Enabled = true;
                        txtUserName.ReadOnly = false;

                        if (globals.App.UsesActiveDirectory)
                        {
                            OpenExternalUserDialog();
                        }
                        else
                        {
                            // Emptied with handlers suppressed, so _passwordchanged stays false
                            // until the operator types a password.
                            _updatingData = true;
                                txtPassword.Text = "";
                                txtConfirmPassword.Text = "";
                            _updatingData = false;
                        }

                        // Re-enables the editing controls that a list without users had disabled.
                        SetButtonsNewOnly(false);
                        SetDeleteEnabled();
                        SetModified(true);

                        txtUserName.Focus();
                        // Both flags set make Save renew password expiry once the new user has a
                        // linked login.
                        _userReactivated = true;
                        _userLoadedAsInactive = true;
                    }
                    else
                    {
                        txtUserName.Text = "";
                        this.HandleError(new Exception(_resCreateFailed));
                    }
                }
                else
                {
                    txtUserName.Text = "";
                    this.HandleError(new Exception(_resCreateFailed));
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, _resCreateFailed);

            }
            finally
            {
                Cursor.Current = oldcursor;
            }
        }

        /// <summary>
        /// Adds a User row through the typed data set's AddUserRow, passing _resNew. Any exception
        /// is traced and turned into a null result, which New reports as a failed create.
        /// </summary>
        private DataRow AddDataRow()
        {
            UserDS.UserRow userRow = null;

            try
            {
                userRow = _dsUser.User.AddUserRow(_resNew);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                userRow = null;
            }

            return userRow;
        }

        /// <summary>
        /// Doubles single quotes so a value can sit inside a quoted DataTable.Select literal; for
        /// example a'b becomes a''b and the literal stays closed. Null passes through unchanged.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        /// <summary>
        /// Checks the current user's editor fields in a fixed priority order and stops at the first
        /// failure, putting that failure's message on its control. Before checking, it writes the
        /// trimmed user name and PIN into the row; afterwards it nulls ExpiryDate when Expires is
        /// unchecked, whatever the outcome. Only when every check passes are the main fields'
        /// errors cleared and true returned; with no current user it returns false.
        /// </summary>
        private bool ValidateFields()
        {
            bool result = false;
            OpusGlobal globals = OpusGlobal.Instance();

            if (_bindingManager != null
                && _bindingManager.Count != 0
                && _bindingManager.Position != -1)
            {
                DataRowView groupview = (DataRowView)_bindingManager.Current;
                UserDS.UserRow groupRow = (UserDS.UserRow)groupview.Row;

                // The external name is lowercased for the none and n/a comparisons below; the
                // other fields are only trimmed.
                string externalUserName = txtExternalUserName.Text.ToLower().Trim();

                string userName = txtUserName.Text.Trim();
                string defaultExternalUserName = GetDefaultExternalUserName(userName);
                string shortName = txtShortName.Text.Trim();
                string name = txtName.Text.Trim();
                string pin = ssnPIN.Text.Trim();
                string email = txtEmail.Text.Trim();

                UserDS.UserDataTable userTable = _dsUser.User;
                UserDS.UserRow[] userRows = null;
                int validateResult = 0;

                // Written before validation, so a rejected user name still sits in the row until
                // Undo or a later successful save.
                if (groupRow.Username != userName)
                    groupRow.Username = userName;


                // An empty PIN box stores null, other text replaces the stored value, and an
                // unchanged value is not written.
                if (!groupRow.IsPersonalIdentityNumberNull())
                {
                    if (groupRow.PersonalIdentityNumber != pin)
                    {
                        if (pin != "")
                        {
                            groupRow.PersonalIdentityNumber = pin;
                        }
                        else
                        {
                            groupRow.SetPersonalIdentityNumberNull();
                        }
                    }
                }
                else if (pin != "")
                {
                    groupRow.PersonalIdentityNumber = pin;
                }


                UserDS.UserRow nameRow = null;
                // Takes the first row with the same user name; the uniqueness check further down
                // fails only when that row has another UserID, so the user's own row does not
                // count as a clash.
                string Sqlexpression = String.Format("UserName = '{0}'", EscapeFilterValue(userName));
                userRows = (UserDS.UserRow[])userTable.Select(Sqlexpression);
                if (userRows.Length != 0)
                {
                    nameRow = userRows[0];
                }

                // The same lookup for the short name, checked against other users further down.
                UserDS.UserRow nameshrtRow = null;
                Sqlexpression = String.Format("ShortName = '{0}'", EscapeFilterValue(shortName));
                userRows = (UserDS.UserRow[])userTable.Select(Sqlexpression);
                if (userRows.Length != 0)
                {
                    nameshrtRow = userRows[0];
                }

                if (email != "")
                {
                    Sqlexpression = String.Format("Email = '{0}'", EscapeFilterValue(email));
                    userRows = (UserDS.UserRow[])userTable.Select(Sqlexpression);

                    if (userRows.Length != 0)
                    {
                        UserDS.UserRow emailRow = userRows[0];
                    }
                }

                if (pin != "")
                {
                    Sqlexpression = string.Format("PersonalIdentityNumber = '{0}' AND UserID <> {1}", EscapeFilterValue(pin), groupRow.UserID);
                    userRows = (UserDS.UserRow[])userTable.Select(Sqlexpression);
                    if (userRows.Length != 0)
                    {
                        UserDS.UserRow pinRow = userRows[0];
                    }
                }

                // First check: with Active Directory a login must have been picked, so 'none' or
                // 'n/a' in the external-name box fails and focus moves to the picker button.
                if (globals.App.UsesActiveDirectory
                    && (externalUserName.ToLower() == _resNone.ToLower()
                        || externalUserName.ToLower() == _resNA.ToLower()))
                {
                    errorProvider.SetError(txtExternalUserName, string.Format(
                        _resNotValidUserName, externalUserName));
                    cmdOpenExternalUser.Focus();
                    result = false;
                }
                else if (defaultExternalUserName.ToLower() == _resNone.ToLower()
                    || defaultExternalUserName.ToLower() == _resNA.ToLower())
                {
                    errorProvider.SetError(txtUserName, string.Format(
                        _resNotValidUserName, defaultExternalUserName));
                    result = false;
                }
                else if (globals.App.UsesActiveDirectory
                    && defaultExternalUserName.ToLower() != externalUserName.ToLower()
                    && externalUserName.ToLower() != _resNone.ToLower()
                    && externalUserName.ToLower() != _resNA.ToLower())
                {
                    errorProvider.SetError(txtUserName, string.Format(
                        _resNotValidUserNamePrefix, externalUserName, externalUserName));
                    result = false;
                }
                else if (userName == "")
                {
                    errorProvider.SetError(txtUserName, _resNotValidEmptyUserName);
                    result = false;
                }
                else if (shortName == "")
                {
                    errorProvider.SetError(txtShortName, _resNotValidEmptyShortName);
                    result = false;
                }
                else if (name == _resNew)
                {
                    errorProvider.SetError(txtName, string.Format(
                        _resNotValidDisplayName, name));
                    result = false;
                }
                else if (!ssnPIN.IsDateValid())
                {
                    errorProvider.SetError(ssnPIN, string.Format(
                        _resNotValidPIN, pin));
                    result = false;
                }
                else if (!ValidatePIN(pin, out validateResult))
                {
                    switch (validateResult)
                    {
                        case 0:
                            if (ssnPIN.Text != "" && errorProvider.GetError(ssnPIN) != "")
                            {
                                errorProvider.SetError(ssnPIN, "");
                            }
                            break;
                        case 2:
                            if (ssnPIN.Text != "" && errorProvider.GetError(ssnPIN) != "")
                            {
                                errorProvider.SetError(ssnPIN, "");
                            }
                            break;
                        case 3:
                            errorProvider.SetError(ssnPIN, string.Format(_resNotValidPIN, pin));
                            break;
                        case 4:
                            errorProvider.SetError(ssnPIN, string.Format(_resNotValidPIN, pin));
                            break;
                        case 5:
                            errorProvider.SetError(ssnPIN, string.Format(_resNotValidPIN, pin));
                            break;
                        case 7:
                            errorProvider.SetError(ssnPIN, string.Format(_resNotValidPIN, pin));
                            break;
                        case 8:
                            errorProvider.SetError(ssnPIN, string.Format(_resNotValidPIN, pin));
                            break;
                        case 13:
                        case 14:
                            if (ssnPIN.Text != "" && errorProvider.GetError(ssnPIN) != "")
                            {
                                errorProvider.SetError(ssnPIN, "");
                            }
                            break;
                    }

                    result = false;
                }
                else if (email != "" && !Regex.IsMatch(email, "^[^@\\s]+@[^@\\s]+\\.[^@\\s]+$"))
                {
                    errorProvider.SetError(txtEmail, _resNotValidEmail);
                    result = false;
                }
                else if (nameRow != null && nameRow.UserID != groupRow.UserID)
                {
                    errorProvider.SetError(txtUserName, String.Format(
                        _resNotUniqueUserName, userName));
                    result = false;
                }
                else if (nameshrtRow != null && nameshrtRow.UserID != groupRow.UserID)
                {
                    errorProvider.SetError(txtShortName, String.Format(
                        _resNotUniqueShortName, shortName));
                    result = false;
                }
                else if ((chkUserGroupExpires.Checked && dateTimeUserGroupExpires.Value == null) ||
                         (chkUserGroupExpires.Checked && dateTimeUserGroupExpires.Value.ToString().Trim().Length == 0))
                {
                    errorProvider.SetError(dateTimeUserGroupExpires, Properties.Resources.frmUserGroup_CheckedExpiryDateInfo);
                    UserMessage.ShowError(Properties.Resources.frmUserGroup_CheckedExpiryDateInfo);
                    result = false;
                }

                else
                {
                    // SFM rules come last: an SFM admin or assistant needs a name of at least two
                    // space-separated parts, and an SFM admin may not also have a default employee
                    // selected (SelectedIndex above 0).
                    if ((chkSFMAdmin.Checked || chkSfmAssistant.Checked) && !CheckSfmName())
                    {
                        errorProvider.SetError(txtName,
                            Properties.Resources.frmUser_WarningSFMRequiresFirstAndLastName);
                        result = false;
                    }
                    else if (chkSFMAdmin.Checked && cboDefaultEmployee.SelectedIndex > 0) // One is selected
                    {
                        errorProvider.SetError(cboDefaultEmployee,
                            Properties.Resources.frmUser_WarningSFMAdminAndSelectedProvider);
                        result = false;
                    }
                    else
                    {
                        // Reached only when every check has passed; clears the messages on all
                        // validated controls.
                        errorProvider.SetError(txtExternalUserName, "");
                        errorProvider.SetError(txtUserName, "");
                        errorProvider.SetError(txtShortName, "");
                        errorProvider.SetError(txtName, "");
                        errorProvider.SetError(dateTimeUserGroupExpires, "");
                        errorProvider.SetError(txtEmail, "");
                        errorProvider.SetError(ssnPIN, "");
                        result = true;
                    }
                }

                // Runs for failed validations as well, so unchecking Expires always empties the
                // stored date in the row.
                if (!chkUserGroupExpires.Checked)
                {
                    groupRow.SetExpiryDateNull();
                }

            }
            else
            {
                result = false;
            }

            return result;
        }

        /// <summary>
        /// Delegates to PasswordValidator with the user id text, both password boxes and
        /// errorProvider. The history check is requested only when CheckHistory is true and the
        /// password was edited since the user was loaded or last saved; Save passes true and the
        /// Leave handlers pass false.
        /// </summary>
        private bool ValidatePassword(bool CheckHistory)
        {
            if (CheckHistory == true && _passwordchanged == true)
            {
                return PasswordValidator.ValidatePassword(txtUserID.Text, txtPassword, txtConfirmPassword, errorProvider, CheckHistory, cmdSettings.Enabled, false);
            }
            else
            {
                return PasswordValidator.ValidatePassword(txtUserID.Text, txtPassword, txtConfirmPassword, errorProvider, false, cmdSettings.Enabled, false);
            }
        }

        /// <summary>
        /// Overload that discards the validation code.
        /// </summary>
        private bool ValidatePIN(string pin)
        {
            int outp = 0;
            return ValidatePIN(pin, out outp);
        }

        /// <summary>
        /// An empty PIN is valid with code 0. Otherwise ValidateNorwegianSSN's code decides, and
        /// only 0, 2, 13 and 14 count as valid; the code is handed back so ValidateFields can
        /// choose a message.
        /// </summary>
        private bool ValidatePIN(string pin, out int validateResult)
        {
            bool result = false;

            validateResult = 0;

            if (pin != "")
            {
                validateResult = OPUS.General.Functions.ValidateNorwegianSSN(pin);

                result = (validateResult == 0 || validateResult == 2 || validateResult == 13 || validateResult == 14);
            }
            else
            {
                validateResult = 0;
                result = true;
            }

            return result;
        }

        /// <summary>
        /// Gets the binding manager for the User table of the current _dsUser and subscribes
        /// CurrentChanged, so later position moves reload the non-bound editor parts. Reload calls
        /// this again after PreInitialize may have replaced _dsUser.
        /// </summary>
        private void RebindDataSet()
        {
            try
            {

                if (_bindingManager != null)
                {
                    // The old manager reference is dropped and a collection forced before a
                    // manager is requested for the current data set.
                    _bindingManager = null;
                    GC.Collect();
                }

                if (_dsUser != null)
                {
                    _bindingManager = this.BindingContext[_dsUser, "User"];
                    _bindingManager.CurrentChanged += new EventHandler(CurrentChanged);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Loads the editor parts that are not data-bound for the current user: the default
        /// employee, the three checked lists and their All boxes. Handlers stay suppressed
        /// throughout, and the caller's flag is restored at the end.
        /// </summary>
        private void SetControls()
        {
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            try
            {
                if (_bindingManager != null
                    && _bindingManager.Position != -1)
                {
                    UserDS.UserRow row = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;

                    // Both All boxes are reset to false before the lists load, so the assignments
                    // at the end can only switch them from false to true; their handler then calls
                    // CheckAll(true) on a list already fully checked rather than CheckAll(false)
                    // wiping the checks just loaded.
                    chkAllBusinesses.Checked = false;
                    chkAllEmployees.Checked = false;
                    if (!row.IsEmployee_IDNull())
                    {
                        // Assigned while suppressed, so cboDefaultEmployee_SelectedIndexChanged
                        // does not write the value back into the row.
                        cboDefaultEmployee.SelectedValue = row.Employee_ID;
                    }
                    else
                    {
                        cboDefaultEmployee.SelectedValue = -1;
                    }

                    // ForeignBaseValue is set before each Load so every list picks up this user's
                    // link rows.
                    ctrlUserGroups.ForeignBaseValue = row.UserID;
                    ctrlUserGroups.Load();
                    ctrlBusinesses.ForeignBaseValue = row.UserID;
                    ctrlBusinesses.Load();
                    ctrlEmployees.ForeignBaseValue = row.UserID;
                    ctrlEmployees.Load();

                    chkAllBusinesses.Checked = ctrlBusinesses.IsAllChecked();
                    chkAllEmployees.Checked = ctrlEmployees.IsAllChecked();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// Rebuilds the user list and the copy-from combo with the same active and search filters,
        /// so both always offer the same users.
        /// </summary>
        private void FillUserLists(Boolean showOnlyActiveUser)
        {
            FillUserList(showOnlyActiveUser);
            FillCopySettingsFromUserList(showOnlyActiveUser);

        }

        /// <summary>
        /// Rebuilds lstUsers from the User table: optionally only active users, optionally the KI
        /// name search, sorted by FullName, each entry a CboItemOpus of UserID and FullName. The
        /// list holds its own items, so its indexes do not match binding positions; FindIndex and
        /// FindPosition translate between the two through the UserID.
        /// </summary>
        private void FillUserList(Boolean showOnlyActiveUser)
        {
            string filter = "";
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            try
            {
                // DataSource is cleared before Items.Clear because a list box bound to a data
                // source refuses to clear its items.
                lstUsers.DataSource = null;
                lstUsers.Items.Clear();

                if (showOnlyActiveUser)
                {
                    filter = "Active = TRUE";
                }

                // The search text is applied only on a KI installation, where grpSearch is
                // visible.
                if (OpusGlobal.Instance().IsKI() && !String.IsNullOrEmpty(this.txtSearchFirstLastName.Text))
                {
                    filter = createSearchFilterString(filter);
                }

                // Reads _dsUser directly, so when PreInitialize could not load it this throws and
                // HandleError reports it.
                DataTable users = _dsUser.Tables["User"];
                string sort = "FullName ASC";


                // An empty filter returns every row; the sort orders the matches by FullName.
                DataRow[] users2 = users.Select(filter, sort);

                var rows = new List<CboItemOpus>();
                foreach (DataRow row in users2)
                {
                    // A null FullName makes the string cast throw; HandleError reports it and
                    // lstUsers stays empty because DataSource is assigned only after the loop.
                    int id = (int)row["UserID"];
                    string value = (string)row["FullName"];
                    var item = new CboItemOpus(id, value);
                    rows.Add(item);
                }
                // Assigned while _updatingData is set, so the resulting SelectedIndexChanged does
                // not load a user.
                lstUsers.DataSource = rows;
                lstUsers.DisplayMember = "DisplayedName";
                lstUsers.ValueMember = "ID";
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// Fills the copy-from combo with an empty first entry (id -1) followed by users with
        /// UserID above zero, filtered and sorted like lstUsers. CopyUserGroupSettings and
        /// CopyUserSettingsToNewUser treat any id of zero or below as no template.
        /// </summary>
        private void FillCopySettingsFromUserList(Boolean showOnlyActiveUser)
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            OpusComboBox comboBox = cboCopyUserSettings;
            string filter = "UserID > 0";
            
            try
            {
                comboBox.DataSource = null;
                comboBox.Items.Clear();

                if (showOnlyActiveUser)
                {
                    // With both parts the filter reads, for example, UserID > 0 AND Active = TRUE.
                    filter = filter + " AND " + "Active = TRUE";
                }

                if (OpusGlobal.Instance().IsKI() && !String.IsNullOrEmpty(this.txtSearchFirstLastName.Text))
                {
                    filter = createSearchFilterString(filter);
                }

                DataTable users = _dsUser.Tables["User"];
                string sort = "FullName ASC";


                DataRow[] users2 = users.Select(filter, sort);

                var rows = new List<CboItemOpus>();

                // add an empty one
                CboItemOpus emptyitem = new CboItemOpus(-1, "");
                // The empty entry comes first so a new user starts without a template.
                rows.Add(emptyitem);

                foreach (DataRow row in users2)
                {
                    int id = (int)row["UserID"];
                    string value = (string)row["FullName"];
                    var item = new CboItemOpus(id, value);
                    rows.Add(item);
                }
                comboBox.DataSource = rows;
                comboBox.DisplayMember = "DisplayedName";
                comboBox.ValueMember = "ID";
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// ANDs the given expression with a LIKE match on FullName or Username. For expression
        /// Active = TRUE and search text an, the result is Active = TRUE and (FullName like  '%an%'
        /// or Username like '%an%'). An empty expression yields only the bracketed part, and empty
        /// search text returns the expression unchanged.
        /// </summary>
        private string createSearchFilterString(string expression)
        {
            List<string> filter = new List<string>();

            if (expression != "")
            {
                filter.Add(expression);
            }

            if (!String.IsNullOrEmpty(this.txtSearchFirstLastName.Text))
            {
                string searchText = EscapeFilterValue(this.txtSearchFirstLastName.Text.ToString());
                filter.Add("(" + "FullName" + " like " + " '%" + searchText + "%'"
                    + " or "
                    + "Username" + " like " + "'%" + searchText + "%')");
            }

            return string.Join(" and ", filter);
        }

        /// <summary>
        /// Event form of CurrentChanged, subscribed to the binding manager in RebindDataSet.
        /// </summary>
        private void CurrentChanged(object sender, EventArgs e)
        {
            CurrentChanged();
        }

        /// <summary>
        /// Reloads the non-bound editor parts after the binding position moves. It does nothing
        /// while _updatingData is set, which is why callers that move the position under
        /// suppression call it directly afterwards. With no current row it clears the editor and
        /// leaves only New usable.
        /// </summary>
        private void CurrentChanged()
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            bool tmpupdatingData = _updatingData;
            try
            {
                if (!_updatingData)
                {
                    if (_bindingManager != null
                        && _bindingManager.Position != -1)
                    {
                        // Set before SetControls so events raised while loading are ignored; the
                        // finally block restores the caller's value.
                        _updatingData = true;

                        SetControls();
                        // A freshly loaded user starts unmodified.
                        SetModified(false);
                        txtUserName.Focus();
                    }
                    else
                    {
                        Clear();
                        SetButtonsNewOnly(true);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
                _updatingData = tmpupdatingData;
            }
        }

        /// <summary>
        /// The picker's result is discarded here; a successful link marks the form modified inside
        /// CreateExternalUser.
        /// </summary>
        private void cmdOpenExternalUser_Click(object sender, EventArgs e)
        {
            OpenExternalUserDialog();
        }

        /// <summary>
        /// Shows frmExternalUser pre-filtered on a name and, on OK, links the chosen membership
        /// user to the current row through CreateExternalUser. Returns true only when that link
        /// succeeds; a failed link or exception is reported as a failed create.
        /// </summary>
        private bool OpenExternalUserDialog()
        {
            bool result = false;

            try
            {
                string defaultUsername = GetDefaultExternalUserName(txtUserName.Text);
                string membershipuserNameToFilter = "";
                // The external-name box is the filter unless it shows the n/a text and a derived
                // login name exists, in which case the derived name is used.
                if (txtExternalUserName.Text.ToLower() != _resNA || defaultUsername == "")
                {
                    membershipuserNameToFilter = txtExternalUserName.Text;
                }
                else
                {
                    membershipuserNameToFilter = defaultUsername;
                }

                frmExternalUser frm = new frmExternalUser(membershipuserNameToFilter);

                DialogResult dr = frm.ShowDialog(this);
                // Repaints the form after the dialog closes, before the linking work below.
                this.Refresh();
                if (dr == DialogResult.OK)
                {
                    if (CreateExternalUser(frm.CurrentMembershipUser))
                    {
                        result = true;
                    }
                    else
                    {
                        result = false;
                        HandleError(new Exception(_resCreateFailed));
                    }
                }
                else
                {
                    result = false;
                }
            }
            catch (Exception ex)
            {
                result = false;
                HandleError(ex, _resCreateFailed);

            }

            return result;
        }

        /// <summary>
        /// Checks or unchecks every business when the All box changes. The list is changed even
        /// while _updatingData is set; only the modified mark is suppressed.
        /// </summary>
        private void chkAllBusinesses_CheckedChanged(object sender, EventArgs e)
        {
            if (ctrlBusinesses.Items.Count != 0)
            {
                ctrlBusinesses.CheckAll(chkAllBusinesses.Checked);

                if (!_updatingData)
                {
                    SetModified(true);
                }
            }
        }

        /// <summary>
        /// Same handling as the business All box, for the employee list.
        /// </summary>
        private void chkAllEmployees_CheckedChanged(object sender, EventArgs e)
        {
            if (ctrlEmployees.Items.Count != 0)
            {
                ctrlEmployees.CheckAll(chkAllEmployees.Checked);

                if (!_updatingData)
                {
                    SetModified(true);
                }
            }
        }

        /// <summary>
        /// Returns the binding position of the User row with the given UserID, or -1. It steps
        /// through positions one by one, so bindings are removed and layout suspended first to keep
        /// controls from showing each visited row; finally restores the bindings. The manager is
        /// left on the found row, or the last one visited, and callers set Position explicitly
        /// afterwards.
        /// </summary>
        private int FindPosition(int userID)
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            int position = -1;

            this.SuspendLayout();
            this.ClearDataBindings();

            try
            {
                // An empty table returns -1 without moving the position.
                if (_bindingManager.Count != 0)
                {
                    bool found = false;

                    for (int i = 0; i < _bindingManager.Count; i++)
                    {
                        // Each move raises CurrentChanged, which does nothing here because
                        // _updatingData is set.
                        _bindingManager.Position = i;
                        if ((int)((DataRowView)_bindingManager.Current).Row["UserID"] == userID)
                        {
                            found = true;
                            position = i;
                            break;
                        }
                    }

                    if (!found)
                    {
                        position = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
                _updatingData = tmpupdatingData;

                this.SetDataBoundControls();

                this.ResumeLayout();
            }


            return position;
        }

        /// <summary>
        /// Linear search of lstUsers for the entry with the given ID; returns its index or -1.
        /// Unlike FindPosition it leaves the binding manager and bindings untouched.
        /// </summary>
        private int FindIndex(int userID)
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            bool tmpupdatingData = _updatingData;
            _updatingData = true;

            int position = -1;

            try
            {
                if (lstUsers.Items.Count != 0)
                {
                    bool found = false;

                    for (int i = 0; i < lstUsers.Items.Count; i++)
                    {
                        if (((CboItemOpus)lstUsers.Items[i]).ID == userID)
                        {
                            found = true;
                            position = i;
                            break;
                        }
                    }

                    if (!found)
                    {
                        position = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldcursor;
                _updatingData = tmpupdatingData;
            }

            return position;
        }

        /// <summary>
        /// Validates and saves the current user. Order: field, password and errorProvider checks;
        /// for non-Active-Directory logins, create or update the membership user and link it; copy
        /// template groups; write the checked lists into their link tables; end the row edit; audit
        /// group changes; send and merge; then copy settings, renew password expiry, audit again,
        /// reload lists and reselect the user. Returns true when saved or when nothing had changed.
        /// </summary>
        private bool Save()
        {
            // Captured first: the panel is visible only after New, and a successful save hides it
            // again at the end.
            bool doIncludeTemplateSave = grpCopySettings.Visible;

            bool result = false;
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            // Handlers stay suppressed for the whole save, so control updates made here do not
            // mark the form modified; finally forces the flag back to false.
            _updatingData = true;
            
            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                // Short-circuit order: the password is validated only after the fields pass, and
                // errorProvider.Validate runs only after both.
                if (ValidateFields() && ValidatePassword(true) && errorProvider.Validate())
                {
                    MembershipUser mu = null;
                    bool externalUserResult = false;

                    // Without Active Directory the login is created or updated in the membership
                    // provider during every save, from the user name and password boxes; with
                    // Active Directory it was linked earlier through the picker.
                    if (!globals.App.UsesActiveDirectory)
                    {
                        mu = CreateMembershipUser();
                        if (CreateExternalUser(mu))
                        {
                            externalUserResult = true;
                        }
                        else
                        {
                            // A failed link is reported and leaves result false, so nothing
                            // further is saved.
                            HandleError(new Exception(_resCreateFailed));
                            externalUserResult = false;
                        }
                    }
                    else
                    {
                        externalUserResult = true;
                    }

                    if (externalUserResult)
                    {
                        if (doIncludeTemplateSave)
                        {
                            // Runs before ctrlUserGroups.Save so the copied group checks are
                            // written into the link table with the rest.
                            CopyUserGroupSettings();
                        }

                        // Each non-empty list writes its checks into its link table in _dsUser;
                        // the changes reach the server only with UpdatePermissionUser below.
                        if (ctrlUserGroups.Items.Count != 0)
                        {
                            ctrlUserGroups.Save();
                        }

                        if (ctrlBusinesses.Items.Count != 0)
                        {
                            ctrlBusinesses.Save();
                        }

                        if (ctrlEmployees.Items.Count != 0)
                        {
                            ctrlEmployees.Save();
                        }

                        if (_bindingManager != null
                            && _bindingManager.Position != -1)
                        {
                            // Pushes the bound control values into the row before HasChanges is
                            // tested.
                            _bindingManager.EndCurrentEdit();

                            int userID = -1;
                            if (_dsUser.HasChanges())
                            {
                                // GetChanges returns a separate data set holding only changed
                                // rows; it keeps their row states after _dsUser accepts its
                                // changes, which the second audit loop relies on.
                                UserDS dsChanges = (UserDS)_dsUser.GetChanges();

                                OpusGlobal glob = OpusGlobal.Instance();

                                //audit
                                foreach (DataRow dr in dsChanges.lnkUserUserGroup.Rows)
                                {
                                    // The user name for audit texts comes from the membership user
                                    // created above; with Active Directory mu stays null and the
                                    // name is empty.
                                    string sUsername = "";
                                    if (mu != null)
                                        sUsername = mu.UserName;

                                    switch (dr.RowState)
                                    {
                                        // A removed group link: its values are read through
                                        // DataRowVersion.Original because a deleted row has no
                                        // current version.
                                        case DataRowState.Deleted:
                                            globals.AuditAddRecord(null,
                                                                   new OpusAuditEventArgs(
                                                                       globals.ActiveEmployee.ActorID,
                                                                       globals.ActiveBusiness.ActorID,
                                                                       0, AuditTable.Unknown, 0, 0,
                                                                       AuditType.Security,
                                                                       AuditEvent.
                                                                                 UserRoleForUserNameUserIDDeleted,
                                                                       AuditSeverity.Warning,
                                                                       "User Role (" +
                                                                       dr["UserGroup_GUID", DataRowVersion.Original].
                                                                           ToString() + ") For " + sUsername + " (" +
                                                                       dr["User_ID", DataRowVersion.Original].ToString(
                                                                           ) + ") Deleted",
                                                                       false));

                                            //SET DELETED DATE

                                            UserGroupDS dsGroup = OpusGlobal.Instance().MainWebService.
                                                                      GetUserGroupByGUID(new Guid(
                                                                                         dr["UserGroup_GUID",
                                                                                         DataRowVersion.Original].ToString()));
                                            // Rows[0] expects the group to exist on the server; an
                                            // empty result throws, and the outer catch reports the
                                            // save as failed.
                                            UserGroupDS.UserGroupRow groupRow =
                                                (UserGroupDS.UserGroupRow)dsGroup.UserGroup.Rows[0];

                                            // Updates this user's authorization record for the
                                            // group with the deletion event and the current time;
                                            // when the update returns -1, a record with the same
                                            // values is inserted instead.
                                            if (
                                                OpusGlobal.Instance().MainWebService.UpdateAuthorizationRecord(
                                                    int.Parse(dr["User_ID", DataRowVersion.Original].ToString()),
                                                    OpusGlobal.Instance().MainWebService.GetUserById(
                                                        int.Parse(dr["User_ID", DataRowVersion.Original].ToString())).
                                                        Tables["User"].Rows[0]["UserName"].ToString(), glob.ActiveUser.UserID, glob.ActiveUser.UserName,
                                                    groupRow.UserGroupName,
                                                                                                          new Guid(
                                                                                                              dr["UserGroup_GUID",
                                                                                                              DataRowVersion.
                                                                                                             Original].ToString()), glob.ActiveUser.UserName, glob.ActiveUser.UserID, DateTime.Now, DateTime.Now, (int)AuditEvent.UserRoleForUserNameUserIDDeleted, globals.ActiveBusiness.ActorID, 0) == -1)

                                            {
                                                OpusGlobal.Instance().MainWebService.InsertAuthorizationRecord
                                                    (int.Parse(dr["User_ID", DataRowVersion.Original].ToString()), 
                                                     OpusGlobal.Instance().MainWebService.GetUserById(
                                                         int.Parse(dr["User_ID", DataRowVersion.Original].ToString())).
                                                         Tables["User"].Rows[0]["UserName"].ToString(), glob.ActiveUser.UserID, glob.ActiveUser.UserName
                                                     , groupRow.UserGroupName, new Guid(dr["UserGroup_GUID", DataRowVersion.Original].ToString())
                                                     ,glob.ActiveUser.UserName,  glob.ActiveUser.UserID, DateTime.Now, DateTime.Now, (int)AuditEvent.UserRoleForUserNameUserIDDeleted
                                                    ,globals.ActiveBusiness.ActorID, 0);
                                            }

                                            break;


                                        // Changed links are only audited.
                                        case DataRowState.Modified:
                                            globals.AuditAddRecord(null,
                                                                   new OpusAuditEventArgs(
                                                                       globals.ActiveEmployee.ActorID,
                                                                       globals.ActiveBusiness.ActorID,
                                                                       0, AuditTable.Unknown, 0, 0,
                                                                       AuditType.Security,
                                                                       AuditEvent.UserRoleForUserNameUserIDModified,
                                                                       AuditSeverity.Warning,
                                                                       "User Role (" + dr["UserGroup_GUID"].ToString() +
                                                                       ") For " + sUsername + " (" +
                                                                       dr["User_ID"].ToString() + ") Modified",
                                                                       false));
                                            break;
                                        // Added links are audited here; their authorization
                                        // records are written in the second loop, after the save,
                                        // using the merged row's UserID.
                                        case DataRowState.Added:

                                            globals.AuditAddRecord(null,
                                                                   new OpusAuditEventArgs(
                                                                       globals.ActiveEmployee.ActorID,
                                                                       globals.ActiveBusiness.ActorID,
                                                                       0, AuditTable.Unknown, 0, 0,
                                                                       AuditType.Security,
                                                                       AuditEvent.UserRoleForUserNameUserIDAdded,
                                                                       AuditSeverity.Warning,
                                                                       "User Role (" + dr["UserGroup_GUID"].ToString() +
                                                                       ") For " + sUsername + " (" +
                                                                       dr["User_ID"].ToString() + ") Added", false));

                                            UserGroupDS dsGroupAdded =
                                                OpusGlobal.Instance().MainWebService.GetUserGroupByGUID(new Guid(
                                                                                                        dr["UserGroup_GUID"]
                                                                                                            .
                                                                                                            ToString()));
                                            UserGroupDS.UserGroupRow groupRowAdded =
                                                (UserGroupDS.UserGroupRow)dsGroupAdded.UserGroup.Rows[0];

                                            int userid = int.Parse(txtUserID.Text);
                                            int rowUserId = int.Parse(dr["User_ID"].ToString());

                                            string user;
                                            if (OpusGlobal.Instance().MainWebService.GetUserById(rowUserId).Tables["User"].Rows.Count > 0)

                                                user = OpusGlobal.Instance().MainWebService.GetUserById(rowUserId).Tables["User"].Rows[0]["UserName"].ToString();
                                            else
                                                user = txtUserName.Text;

                                            break;
                                    }
                                }


                                // Sends the changed rows; the returned data set holds the rows as
                                // the server saved them.
                                UserDS dsSaved = globals.MainWebService.UpdatePermissionUser(dsChanges);
                                // Local added and modified link rows are removed before Merge so
                                // that only the versions returned in dsSaved remain afterwards.
                                RemoveAddedAndModifiedRows(_dsUser.lnkPermissionUserBusiness);
                                RemoveAddedAndModifiedRows(_dsUser.lnkPermissionUserEmployee);
                                RemoveAddedAndModifiedRows(_dsUser.lnkUserUserGroup);                                
                                _dsUser.Merge(dsSaved);
                                // AcceptChanges marks everything unchanged, so HasChanges is false
                                // until the next edit.
                                _dsUser.AcceptChanges();
                                result = true;

                                // Read after the merge, so userID is the id of the row as it now
                                // stands in _dsUser.
                                UserDS.UserRow curRow = (UserDS.UserRow)((DataRowView)this._bindingManager.Current).Row;
                                userID = curRow.UserID;
                                if (doIncludeTemplateSave)
                                {
                                    // Settings are copied only now, when the new user has its
                                    // saved id.
                                    CopyUserSettingsToNewUser(userID);
                                }

                                // Renews password expiry for a reactivated or new user that has a
                                // linked login, passing the row's ExternalUser_ID.
                                if (!curRow.IsExternalUser_IDNull() && this._userReactivated)
                                {
                                    UpdateSelectedUserPasswordExpiry(curRow.ExternalUser_ID);
                                }

                                //audit
                                foreach (DataRow dr in dsChanges.lnkUserUserGroup.Rows)
                                {
                                    // Second pass over the added group links: each is audited with
                                    // the saved userID and given an authorization record starting
                                    // now, with DateTime.MaxValue as its end.
                                    string sUsername = "";
                                    if (mu != null)
                                        sUsername = mu.UserName;

                                    if (dr.RowState == DataRowState.Added)
                                    {
                                        globals.AuditAddRecord(null,
                                                               new OpusAuditEventArgs(globals.ActiveEmployee.ActorID,
                                                                                      globals.ActiveBusiness.ActorID,
                                                                                      0, AuditTable.Unknown, 0, 0,
                                                                                      AuditType.Security,
                                                                                      AuditEvent.
                                                                                          UserRoleForUserNameUserIDAdded,
                                                                                      AuditSeverity.Warning,
                                                                                      "User Role (" +
                                                                                      dr["UserGroup_GUID"].ToString() +
                                                                                      ") For " + sUsername + " (" +
                                                                                      userID.ToString() +
                                                                                      ") Added", false));

                                        //SET ADDED DATE

                                        UserGroupDS dsGroupAdded =
                                            OpusGlobal.Instance().MainWebService.GetUserGroupByGUID(new Guid(
                                                                                                        dr["UserGroup_GUID"]
                                                                                                            .ToString())
                                                );
                                        UserGroupDS.UserGroupRow groupRowAdded =
                                            (UserGroupDS.UserGroupRow)dsGroupAdded.UserGroup.Rows[0];

                                        OpusGlobal.Instance().MainWebService.InsertAuthorizationRecord(userID, sUsername,
                                                                                                       glob.ActiveUser.
                                                                                                           UserID, glob.ActiveUser.UserName, 
                                                                                                       groupRowAdded.
                                                                                                           UserGroupName, new Guid(
                                                                                                                              dr["UserGroup_GUID"].ToString())
                                                                                                               , "",-1, 
                                                                                                       DateTime.Now, DateTime.MaxValue,
                                                                                                       (int)
                                                                                                       AuditEvent.
                                                                                                           UserRoleForUserNameUserIDAdded,
                                                                                                       globals.ActiveBusiness.ActorID,     1);

                                    }
                                }




                                // Reloads the checked lists from the merged link tables for the
                                // saved user.
                                ctrlUserGroups.ForeignBaseValue = curRow.UserID;
                                ctrlUserGroups.Load();
                                ctrlBusinesses.ForeignBaseValue = curRow.UserID;
                                ctrlBusinesses.Load();
                                ctrlEmployees.ForeignBaseValue = curRow.UserID;
                                ctrlEmployees.Load();

                                // Refilled so renamed or new users appear with their saved names
                                // and order.
                                FillUserLists(_settingShowOnlyActiveUsers);

                                // The e-prescription user-info event is raised only after login
                                // and only when a default employee is set.
                                if (!curRow.IsEmployee_IDNull() && !_isBeforeLogin)
                                {
                                    RaiseEprescriptionNorwayUserInfoChanged(curRow.UserID, curRow.Employee_ID);
                                }

                                // Saving one's own user refreshes the globally active user and
                                // raises the polling-info event.
                                if (curRow.UserID == OpusGlobal.Instance().ActiveUser.UserID)
                                {
                                    OpusGlobal.Instance().RefreshActiveUser(this, curRow.UserID);
                                    RaiseEprescriptionNorwayPollingInfoChanged();
                                }
                            }
                            else
                            {
                                // No changes to save
                                result = true;
                            }

                            // Cleared before the reselection below so lstUser_SelectedIndexChanged
                            // reloads the saved user.
                            _updatingData = false;

                            if (result)
                            {
                                SetModified(false);
                                _passwordchanged = false;
                                SetDeleteEnabled();

                                // userID stays -1 when there were no changes, so nothing is
                                // reselected then.
                                if (userID != -1)
                                {
                                    int position = FindIndex(userID);
                                    if (position != -1)
                                    {
                                        lstUsers.SelectedIndex = position;
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    result = false;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex, _resSaveFailed);
                result = false;

            }
            finally
            {
                // The user name returns to read-only whether or not the save succeeded.
                txtUserName.ReadOnly = true;
                Cursor.Current = oldcursor;
                _updatingData = false;
            }

            // Close copy settings panel if save OK
            if (result)
            {
                // A successful save hides the copy panel, so a later save of the same user does
                // not copy from the template again.
                grpCopySettings.Visible = false;
            }

            return result;
        }

        /// <summary>
        /// Checks in ctrlUserGroups every group the chosen template user belongs to, adding to the
        /// existing checks without removing any. Does nothing when the empty entry is selected.
        /// </summary>
        private void CopyUserGroupSettings()
        {
            int userId = (int)this.cboCopyUserSettings.SelectedValue;
            if (userId <= 0)
                return; // No user selected to copy settings from or no user selected at all.

            try
            {
                // Reads the template user's link rows from _dsUser, so only groups stored there
                // are copied.
                DataRow[] dr = this._dsUser.Tables["lnkUserUserGroup"].Select("[User_ID] = " + userId.ToString());
                ctrlCheckedListBox cb = this.ctrlUserGroups;
                CheckedListBox.ObjectCollection items = cb.Items;

                foreach (DataRow row in dr)
                {
                    // The group GUID is taken from the second column of the link row by position,
                    // so this depends on the column order of lnkUserUserGroup.
                    string groupId = row.ItemArray[1].ToString();

                    for (int i = 0; i < items.Count; i++)
                    {
                        // Each list item is a DataRowView of _dsUserGroup, compared by its
                        // UserGroupGUID text.
                        if (((DataRowView)items[i]).Row["UserGroupGUID"].ToString() == groupId)
                        {
                            cb.SetItemChecked(i, true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex, "CopyUserGroupSettings(): Error when copying user group settings to new user");
            }
        }

        /// <summary>
        /// Copies the template user's settings to the freshly saved user through SettingController;
        /// skipped when the empty entry is selected.
        /// </summary>
        private void CopyUserSettingsToNewUser(int toUserId)
        {
            int userId = (int)this.cboCopyUserSettings.SelectedValue;
            if (userId <= 0)
                return; // No user selected to copy settings from.

            SettingController settingController = new SettingController();

            settingController.CopyUserSettings(userId, toUserId);
        }

        /// <summary>
        /// Removes, rather than deletes, every added or modified row of a table, so they vanish
        /// without leaving Deleted rows to send. Select returns an array, which keeps the loop
        /// valid while rows are removed; a null table is ignored.
        /// </summary>
        public static void RemoveAddedAndModifiedRows(DataTable dataTable)
        {
            if (dataTable != null)
            {
                foreach (DataRow dr in dataTable.Select(string.Empty, string.Empty, DataViewRowState.Added | DataViewRowState.ModifiedCurrent))
                {
                    dataTable.Rows.Remove(dr);
                }
            }
        }
        
        
        /// <summary>
        /// Finds the membership user for the derived login name or creates it, then brings its
        /// password and comment in line with the form. Returns that user, or null when creation
        /// failed or an exception was reported.
        /// </summary>
        private MembershipUser CreateMembershipUser()
        {
            MembershipUser mu = null;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();
                string defaultUserName = GetDefaultExternalUserName(txtUserName.Text);
                string userComment = txtName.Text;
                string userPassword = txtPassword.Text;

                MembershipProvider provider = globals.ActiveMembershipProvider;
                // The false argument asks the provider not to mark the user as online.
                mu = provider.GetUser(defaultUserName, false);
                if (mu == null)
                {
                    // The marker text means no password was typed, so a new account gets an empty
                    // password.
                    if (userPassword == _defaultPassword)
                    {
                        userPassword = "";
                    }

                    MembershipCreateStatus status;

                    // The account is created approved, with no e-mail, password question, answer
                    // or provider key.
                    mu = provider.CreateUser(
                        defaultUserName,
                        userPassword,
                        null,
                        null,
                        null,
                        true,
                        null,
                        out status);

                    // Only a successful create stores the display name as the comment; a failure
                    // is traced and the method returns whatever CreateUser returned.
                    if (status == MembershipCreateStatus.Success)
                    {
                        mu.Comment = userComment;
                        provider.UpdateUser(mu);
                    }
                    else
                    {
                        Trace.WriteLine("Error: " + status.ToString());
                    }
                }
                else
                {
                    // An existing account gets a new password only when the box holds something
                    // other than the marker text.
                    if (userPassword != _defaultPassword)
                    {
                        Trace.Assert(provider.EnablePasswordReset);

                        if (provider.EnablePasswordReset)
                        {
                            // ResetPassword yields a generated password that ChangePassword then
                            // accepts as the old one, so the operator never needs the user's
                            // current password.
                            string generatedPassword = mu.ResetPassword();
                            if (mu.ChangePassword(generatedPassword, userPassword))
                            {
                                mu.Comment = "Password Changed";
                                provider.UpdateUser(mu);
                            }
                            else
                            {
                                this.HandleError(new Exception(_resChangePasswordFailed));
                            }
                        }
                        else
                        {
                            this.HandleError(new Exception(_resChangePasswordFailed));
                        }
                    }

                    // The display name is written back as the comment whenever it differs, so the
                    // 'Password Changed' comment set above lasts only when the display name is
                    // that same text.
                    if (userComment != mu.Comment)
                    {
                        mu.Comment = userComment;
                        provider.UpdateUser(mu);
                    }
                }

            }
            catch (Exception ex)
            {
                this.HandleError(ex, _resCreateFailed);
            }

            return mu;
        }

        /// <summary>
        /// Looks the membership user up by provider key and deletes it together with its related
        /// data; returns false when no such user exists.
        /// </summary>
        private bool DeleteAspUser(Guid? aspUser_ID)
        {
            bool result = false;

            MembershipProvider provider = OpusGlobal.Instance().ActiveMembershipProvider;
            MembershipUser mu = provider.GetUser(aspUser_ID, false);
            if (mu != null)
            {
                result = provider.DeleteUser(mu.UserName, true);
            }

            return result;
        }

        /// <summary>
        /// Links the current User row to an ExternalUser row for the given membership user, reusing
        /// a matching row in _dsUser or adding one, and writes an audit entry either way. It acts
        /// only when the login differs from the one already linked; otherwise it returns true with
        /// nothing changed. A null membership user returns false.
        /// </summary>
        private bool CreateExternalUser(MembershipUser membershipUser)
        {
            bool result = false;

            if (membershipUser != null)
            {
                OpusGlobal globals = OpusGlobal.Instance();
                UserDS.UserRow userRow = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;

                UserDS.ExternalUserRow externalUserRow = null;
                SecurityIdentifier adUserID = null;
                string existsUserName = null;
                string existsADUserID = null;
                string aspUserID = null;
                string existsPassword = null;

                // Collects the linked login's name, SID, ASP id and stored password for the
                // comparison below.
                if (!userRow.IsExternalUser_IDNull())
                {
                    externalUserRow = userRow.ExternalUserRow;
                    if (externalUserRow != null)
                    {
                        existsUserName = externalUserRow.Username;
                        existsADUserID = ((!externalUserRow.IsADUser_IDNull()) ? externalUserRow.ADUser_ID : null);
                        try
                        {
                            // An ADUser_ID that is not a valid SID string is treated as no SID.
                            adUserID = (existsADUserID != null ? new SecurityIdentifier(existsADUserID) : null);
                        }
                        catch (Exception)
                        {
                            adUserID = null;
                        }
                        aspUserID = (!externalUserRow.IsASPUser_IDNull()) ? externalUserRow.ASPUser_ID.ToString() : null;
                        existsPassword = ((!externalUserRow.IsPasswordNull()) ? externalUserRow.Password : null);
                    }
                }

                string userName = membershipUser.UserName;
                string defaultUserName = GetDefaultExternalUserName(userName);
                // The marker text counts as no password.
                string userPassword = ((txtPassword.Text != _defaultPassword) ? txtPassword.Text : null);
                string userComment = membershipUser.Comment;
                SecurityIdentifier userSID = null;
                Guid? userGUID = null;

                // Without a comment the derived login name doubles as the display name.
                if (userComment == null)
                {
                    userComment = defaultUserName;
                }

                switch (globals.App.MembershipProviderType)
                {
                    case OpusMembershipProviderType.Active_Directory:
                        {
                            MembershipProvider provider = globals.ActiveMembershipProvider;
                            // For Active Directory the provider key is the user's SID.
                            userSID = membershipUser.ProviderUserKey as SecurityIdentifier;
                        }
                        break;

                    case OpusMembershipProviderType.Opus:
                        {
                            MembershipProvider defaultActiveMembersipProvider = globals.ActiveMembershipProvider;

                            OpusMembershipProvider oopus = null;
                            oopus = defaultActiveMembersipProvider as OpusMembershipProvider;
                            if (userPassword != null)
                            {
                                // With the Opus provider the password is encrypted first, so it is
                                // compared with and stored in the encrypted form.
                                userPassword = oopus.EncryptString(userPassword);
                            }
                        }
                        break;
                }

                // Acts when the Active Directory SID differs from the linked one, when a
                // non-Active-Directory login name or password differs, or when no login is linked
                // yet.
                if ((globals.App.UsesActiveDirectory && (userSID != adUserID)) ||
                    (!globals.App.UsesActiveDirectory
                        && ((!(defaultUserName == existsUserName)) || (!(userPassword == existsPassword))))
                    || userRow.IsExternalUser_IDNull())
                {
                    string filter = "";
                    List<string> filterList = new List<string>();

                    // Lookup order: with a SID, first by ADUser_ID, then, for a user whose UserID
                    // is not -1 and who has no linked SID, also by login name; without a SID, by
                    // login name only. The first filter with a match wins.
                    if (globals.App.UsesActiveDirectory)
                    {
                        if (userSID != null)
                        {
                            filter = String.Format("ADUser_ID = '{0}'", userSID.ToString());
                            filterList.Add(filter);
                            if (userRow.UserID != -1 && adUserID == null)
                            {
                                filter = String.Format("UserName = '{0}'", EscapeFilterValue(defaultUserName));
                                filterList.Add(filter);
                            }
                        }
                        else
                        {
                            filter = String.Format("UserName = '{0}'", EscapeFilterValue(defaultUserName));
                            filterList.Add(filter);
                        }
                    }
                    else
                    {
                        filter = String.Format("UserName = '{0}'", EscapeFilterValue(defaultUserName));
                        filterList.Add(filter);
                    }

                    UserDS.ExternalUserRow foundExternalUserRow = null;
                    foreach (string str in filterList)
                    {
                        UserDS.ExternalUserRow[] rows = (UserDS.ExternalUserRow[])_dsUser.ExternalUser.Select(str);
                        if (rows.Length != 0)
                        {
                            foundExternalUserRow = rows[0];
                            break;
                        }
                    }

                    if (foundExternalUserRow == null)
                    {
                        // No existing login row: one is added with the derived name, comment,
                        // password and SID, with userGUID passed as null.
                        foundExternalUserRow = _dsUser.ExternalUser.AddExternalUserRow(defaultUserName, userComment, userPassword, userSID, userGUID);

                        OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(
                            OpusGlobal.Instance().ActiveEmployee.ActorID,
                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                            0,
                            AuditTable.Unknown,
                            0,
                            0,
                            AuditType.Security, AuditEvent.NewUserForUserNameCreated, AuditSeverity.Critical, "New User " + membershipUser.UserName + " Created", false));
                    }
                    else
                    {
                        // An existing login row is updated only in the fields that have a new
                        // value; a null password leaves the stored one.
                        if (userSID != null)
                        {
                            if (foundExternalUserRow.IsADUser_IDNull() || foundExternalUserRow.ADUser_ID != userSID.ToString())
                            {
                                foundExternalUserRow.ADUser_ID = userSID.ToString();
                            }
                        }

                        if (userGUID != null)
                        {
                            if (foundExternalUserRow.IsASPUser_IDNull() || foundExternalUserRow.ASPUser_ID != ((Guid)userGUID))
                            {
                                foundExternalUserRow.ASPUser_ID = (Guid)userGUID;
                            }

                        }

                        if (userPassword != null)
                        {
                            if (foundExternalUserRow.IsPasswordNull() || foundExternalUserRow.Password != userPassword)
                            {
                                foundExternalUserRow.Password = userPassword;
                            }
                        }

                        OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(
                            OpusGlobal.Instance().ActiveEmployee.ActorID,
                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                            0,
                            AuditTable.Unknown,
                            0,
                            0,
                            AuditType.Security, AuditEvent.UserForUserNameUpdated, AuditSeverity.Critical, "User " + membershipUser.UserName + " Updated", false));

                    }

                    // Assigning the parent row sets the user's ExternalUser_ID through the data
                    // set relation.
                    userRow.ExternalUserRow = foundExternalUserRow;
                    txtExternalUserName.Text = defaultUserName;

                    // User and display names are taken from the login only while they are empty or
                    // still the 'new' text.
                    if (userRow.Username == ""
                        || userRow.Username == _resNew)
                    {
                        txtUserName.Text = userRow.Username = userName;
                    }

                    if (userRow.FullName == ""
                        || userRow.FullName == _resNew)
                    {
                        txtName.Text = userRow.FullName = userComment;
                    }

                    // Inside Save this mark is ignored, because SetModified skips a true value
                    // while _updatingData is set.
                    SetModified(true);
                    result = true;
                }
                else
                {
                    // no changes
                    result = true;
                }


            }

            return result;
        }


        /// <summary>
        /// Deletes the current user after confirmation. A row that was never saved is simply
        /// removed. Otherwise, when no other user shares its login, the ExternalUser row is deleted
        /// instead of the user row; the changes are then sent and merged. Afterwards the lists are
        /// refilled and the first user selected. Concurrency errors accept the local state, while
        /// SQL and other errors undo it and show a message.
        /// </summary>
        private void Delete()
        {
            Cursor oldcursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                if (_bindingManager != null
                    && _bindingManager.Position != -1)
                {
                    // Pending edits are committed into the row before it is deleted.
                    _bindingManager.EndCurrentEdit();

                    UserDS.UserRow userRow = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;

                    // The confirmation names the user by the text in the display-name box.
                    string question = string.Format(_resDeleteUser, txtName.Text);
                    DialogResult res = UserMessage.ShowWarningQuestion(this, question);
                    this.Refresh();

                    if (res == DialogResult.Yes)
                    {
                        // A row added by New but never saved has nothing on the server to delete.
                        if (userRow.RowState == DataRowState.Added)
                        {
                            userRow.Table.Rows.Remove(userRow);
                        }
                        else
                        {
                            UserDS.ExternalUserRow externalUserRow = null;
                            if (!userRow.IsExternalUser_IDNull())
                            {
                                externalUserRow = userRow.ExternalUserRow;

                                if (externalUserRow != null)
                                {
                                    string existsADUserID = (!externalUserRow.IsADUser_IDNull()) ? externalUserRow.ADUser_ID : null;
                                    try
                                    {
                                        if (existsADUserID != null)
                                        {
                                            SecurityIdentifier adUserID = new SecurityIdentifier(existsADUserID);
                                        }
                                    }
                                    catch (Exception)
                                    {
                                    }
                                    string aspUserID = (!externalUserRow.IsASPUser_IDNull()) ? externalUserRow.ASPUser_ID.ToString() : null;

                                    string filter = "";
                                    // Counts the User rows that share this login.
                                    filter = String.Format("ExternalUser_ID = '{0}'", userRow.ExternalUser_ID.ToString());
                                    UserDS.UserRow[] rows = (UserDS.UserRow[])_dsUser.User.Select(filter);
                                    if (rows.Length != 0)
                                    {
                                        // When this is the only user on the account, the
                                        // ExternalUser row is deleted instead. The user row goes
                                        // with it (the data set's relation cascades deletes).
                                        if (rows.Length == 1)
                                        {
                                            OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(
                                                OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                0,
                                                AuditTable.Unknown,
                                                0,
                                                0,
                                                AuditType.Security, AuditEvent.UserForUserNameDeleted, AuditSeverity.Critical, "User " + externalUserRow["UserName"].ToString() + " Deleted", false));

                                            externalUserRow.Delete();
                                        }
                                        else
                                        {
                                            userRow.Delete();
                                        }
                                    }
                                }
                            }
                            else
                            {
                                userRow.Delete();
                            }

                            if (_dsUser.HasChanges())
                            {
                                UserDS dsChanges = (UserDS)_dsUser.GetChanges();
                                // The deletion goes out through the same UpdatePermissionUser call
                                // that Save uses.
                                UserDS dsSaved = globals.MainWebService.UpdatePermissionUser(dsChanges);

                                if (dsSaved != null)
                                {
                                    _dsUser.Merge(dsSaved);
                                }
                                else
                                {
                                    // A null result returns early: the deleted rows stay pending
                                    // in _dsUser and the lists are not refilled.
                                    UserMessage.ShowError(this, _resDeleteFailed);
                                    return;
                                }
                                _dsUser.AcceptChanges();
                            }
                        }

                        FillUserLists(_settingShowOnlyActiveUsers);
                        if (lstUsers.Items.Count != 0)
                        {
                            // -1 then 0 forces SelectedIndexChanged so the first user is loaded.
                            lstUsers.SelectedIndex = -1;
                            lstUsers.SelectedIndex = 0;
                        }
                        else
                        {
                            SetButtonsNewOnly(true);
                        }

                        errorProvider.Clear();
                        errorProvider.ClearErrors();

                        SetDeleteEnabled();
                        SetModified(false);
                    }
                }

            }
            catch (DBConcurrencyException)
            {
                // On a concurrency error the pending deletion is accepted locally without being
                // retried, and the first user is shown.
                _dsUser.AcceptChanges();

                if (lstUsers.Items.Count != 0)
                {
                    lstUsers.SelectedIndex = -1;
                    lstUsers.SelectedIndex = 0;
                }
            }
            catch (SqlException ex)
            {
                Trace.WriteLine(
                    String.Format("Exception: '{0}' [{1}]", ex.Message, ex.Number));
                // SQL errors roll back every pending change through Undo before the message is
                // shown.
                Undo();

                // Error number 547 adds the _resUntouchableUser text to the message.
                if (ex.Number == 547)
                {
                    UserMessage.ShowError(this, _resDeleteFailed + "\n" + _resUntouchableUser);
                }
                else
                {
                    UserMessage.ShowError(this, _resDeleteFailed);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(
                    String.Format("Exception: '{0}'", ex.Message));
                Undo();

                UserMessage.ShowError(this, _resDeleteFailed);
            }
            finally
            {
                Cursor.Current = oldcursor;
            }

        }

        private void cmdUndo_Click(object sender, EventArgs e)
        {
            Undo();
        }

        /// <summary>
        /// Discards every pending change in _dsUser, including a row added by New, rebuilds the
        /// lists and reselects the previous index so the editor reloads, then clears the errors and
        /// the modified state.
        /// </summary>
        private void Undo()
        {
            try
            {
                if (grpCopySettings.Visible)
                {
                    this.grpCopySettings.Visible = false;
                }

                txtUserName.ReadOnly = true;
                // CancelCurrentEdit abandons the bound-control edit before RejectChanges returns
                // all rows to their last accepted values.
                _bindingManager.CancelCurrentEdit();

                _dsUser.RejectChanges();

                bool tmpupdatingData = _updatingData;

                // The index, not the user id, is restored, so when the list has changed a
                // neighbouring entry may end up selected.
                int index = lstUsers.SelectedIndex;
                FillUserLists(_settingShowOnlyActiveUsers);
                // Deselecting first and clearing _updatingData guarantee that the reselection
                // below is processed.
                lstUsers.SelectedIndex = -1;

                _updatingData = false;

                try
                {
                    lstUsers.SelectedIndex = index;
                }
                catch (ArgumentOutOfRangeException)
                {
                    // The list can be shorter once a rejected new row is gone; selecting the old
                    // index then throws, and nothing stays selected.
                    lstUsers.SelectedIndex = -1;
                }

                _updatingData = tmpupdatingData;

                errorProvider.Clear();
                errorProvider.ClearErrors();

                SetModified(false);
            }
            catch (Exception ex)
            {
                HandleError(ex, _resUndoFailed);
            }
        }

        /// <summary>
        /// Main navigation: maps the chosen entry to its binding position, moves there and reloads
        /// the editor through CurrentChanged, then fills the external-name and password boxes,
        /// which are not bound, from the user's ExternalUser row. It is ignored while _updatingData
        /// is set or before the binding manager exists.
        /// </summary>
        private void lstUser_SelectedIndexChanged(object sender, EventArgs e)
        {
            bool tmpupdatingData = _updatingData;

            try
            {
                OpusGlobal globals = OpusGlobal.Instance();
                if (!_updatingData && _bindingManager != null)
                {
                    if (lstUsers.SelectedIndex != -1)
                    {
                        _updatingData = true;

                        errorProvider.Clear();
                        errorProvider.ClearErrors();

                        // SelectedValue is the entry's ID because ValueMember is ID.
                        int userid = (int)lstUsers.SelectedValue;
                        // FindPosition also removes and restores the control bindings while it
                        // searches.
                        int position = FindPosition(userid);
                        if (position != -1)
                        {
                            _bindingManager.Position = position;

                            // Cleared only for this call so CurrentChanged does its work, then set
                            // again for the text assignments below.
                            _updatingData = false;

                            CurrentChanged();

                            _updatingData = true;

                            UserDS.UserRow row = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;

                            if (!row.IsExternalUser_IDNull())
                            {
                                UserDS.ExternalUserRow externalUserRow = row.ExternalUserRow;
                                if (externalUserRow != null)
                                {
                                    // Records whether this user was loaded inactive, for the
                                    // password-expiry renewal in Save.
                                    _userReactivated = false;
                                    _userLoadedAsInactive = ! (Boolean) row["Active"];

                                    // The stored login name is shown for non-Active-Directory
                                    // installations and for Active Directory logins with a SID; an
                                    // Active Directory login row with no ids and no password shows
                                    // 'none', any other shows 'n/a'.
                                    if ((globals.App.UsesActiveDirectory
                                         && (!externalUserRow.IsADUser_IDNull()))
                                        || !globals.App.UsesActiveDirectory)
                                    {
                                        txtExternalUserName.Text = externalUserRow.Username;
                                    }
                                    else
                                    {
                                        if (externalUserRow.IsASPUser_IDNull()
                                            && externalUserRow.IsADUser_IDNull()
                                            && externalUserRow.IsPasswordNull())
                                        {
                                            bool asp = externalUserRow.IsASPUser_IDNull();
                                            bool ad = externalUserRow.IsADUser_IDNull();
                                            bool pass = externalUserRow.IsPasswordNull();
                                            txtExternalUserName.Text = _resNone;
                                        }
                                        else
                                        {
                                            txtExternalUserName.Text = _resNA;
                                        }
                                    }
                                }
                                else
                                {
                                    txtExternalUserName.Text = _resNA;
                                }

                                // A stored password is shown only as the marker text, never its
                                // value. Without one, non-Active-Directory users get empty
                                // editable boxes and Active Directory users get disabled boxes
                                // holding the marker.
                                if (!externalUserRow.IsPasswordNull())
                                {
                                    txtPassword.Text = _defaultPassword;
                                    txtConfirmPassword.Text = _defaultPassword;
                                    txtPassword.Enabled = true;
                                    txtConfirmPassword.Enabled = true;
                                }
                                else
                                {
                                    if (!globals.App.UsesActiveDirectory)
                                    {
                                        txtPassword.Text = "";
                                        txtConfirmPassword.Text = "";
                                        txtPassword.Enabled = true;
                                        txtConfirmPassword.Enabled = true;
                                    }
                                    else
                                    {
                                        txtPassword.Text = _defaultPassword;
                                        txtConfirmPassword.Text = _defaultPassword;
                                        txtPassword.Enabled = false;
                                        txtConfirmPassword.Enabled = false;
                                    }
                                }
                            }
                            else
                            {
                                // No login linked at all.
                                txtExternalUserName.Text = _resNone;
                                txtPassword.Text = _defaultPassword;
                                txtConfirmPassword.Text = _defaultPassword;
                            }

                        }
                        else
                        {
                            _updatingData = false;
                            _bindingManager.Position = -1;
                            _updatingData = true;
                        }
                    }
                    else
                    {
                        _updatingData = false;
                        _bindingManager.Position = -1;
                        _updatingData = true;
                    }

                    // Delete and Active availability, the Save permission and the SFM lock are
                    // recomputed for the new selection.
                    SetDeleteEnabled();
                    UpdatePermissions();

                    LockSFMControls(); // Lock SFM controls if the currently selected user is locked in SFM registration

                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpupdatingData;
            }

        }

        /// <summary>
        /// Checks if selected user can be a SFM user based of the 
        /// locking flag from the user registration in SFM
        /// </summary>
        private void LockSFMControls()
        {
            if (_sfmController == null)
                return; // We assume this is not a Danish environment. No action performed.

            bool isUserUnlocked = true; // Unlocked as a default. 

            // With no current user both SFM boxes are left unlocked.
            if (_bindingManager != null && _bindingManager.Position != -1)
            {
                int selectedUserId = (int)((DataRowView)_bindingManager.Current).Row["UserID"];
                isUserUnlocked = !this._sfmController.IsUserSyncToSFM(selectedUserId); // Check if user is blocked from sync to SFM
            }

            this.permissionProvider.SetState(this.chkSFMAdmin, isUserUnlocked);
            this.permissionProvider.SetState(this.chkSfmAssistant, isUserUnlocked);
            this.permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Writes the chosen default employee into the current row, with -1 stored as null, and
        /// marks the form modified. For an SFM admin a chosen employee puts a warning on the combo
        /// but keeps the value; ValidateFields then refuses the save.
        /// </summary>
        private void cboDefaultEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                if (_bindingManager != null
                    && _bindingManager.Position != -1)
                {
                    UserDS.UserRow userRow = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;

                    // The combo's values are cast to int, with -1 meaning no employee.
                    int employeeID = (int)cboDefaultEmployee.SelectedValue;
                    if (employeeID != -1)
                    {
                        userRow.Employee_ID = employeeID;
                    }
                    else
                    {
                        userRow.SetEmployee_IDNull();
                    }

                    SetModified(true);
                }

                if (!_updatingData)
                {
                    if (this.chkSFMAdmin.Checked &&
                        this.cboDefaultEmployee.SelectedIndex > 0) // One is selected
                    {
                        // Show alert
                        this.errorProvider.SetError(this.cboDefaultEmployee,
                                                    Properties.Resources.
                                                        frmUser_WarningSFMAdminAndSelectedProvider);
                    }
                    else
                    {
                        SetModified(true);
                    }
                }
            }
        }
        #endregion

        #region User Control Events

        // -------------------------------------------------------------------------

        private void txtUserName_TextChanged(object sender, EventArgs e)
        {
            // Typing clears a shown user-name error once the box is not empty, marks the form
            // modified and recomputes the delete state.
            if (!_updatingData)
            {
                if (txtUserName.Text != ""
                     && errorProvider.GetError(txtUserName) != "")
                {
                    errorProvider.SetError(txtUserName, "");
                }

                SetModified(true);
                SetDeleteEnabled();
            }
        }

        /// <summary>
        /// Without Active Directory, leaving the user-name box looks the derived login up in the
        /// Opus membership provider. An existing login fills the external name and, if the display
        /// name is empty or 'new', the name from the login's comment; otherwise the external name
        /// is set, the password boxes are emptied and CreateMembershipUser creates the login at
        /// once, with the emptied password box. With Active Directory nothing happens.
        /// </summary>
        private void txtUserName_Leave(object sender, EventArgs e)
        {
            OpusGlobal globals = OpusGlobal.Instance();

            MembershipProvider membershipProvider = globals.ActiveMembershipProvider;

            if (!globals.App.UsesActiveDirectory)
            {
                //Find the username with no prefix
                string prefixLessUsername = GetDefaultExternalUserName(txtUserName.Text);
                // The cast expects the active provider to be an OpusMembershipProvider whenever
                // Active Directory is off.
                MembershipUser membershipUser =
                    (globals.ActiveMembershipProvider as OpusMembershipProvider).GetUser(prefixLessUsername, false);

                if (membershipUser != null)
                {
                    bool tmpupdatingData = _updatingData;
                    // Suppressed so filling the names does not mark the form modified.
                    _updatingData = true;
                    txtExternalUserName.Text = prefixLessUsername;
                    
                    // Only update the user's name with the existing one if current is none or 'New'
                    if (txtName.Text == "" || txtName.Text == _resNew)
                    {
                        txtName.Text = membershipUser.Comment;
                    }

                    _updatingData = tmpupdatingData;
                }
                else
                {
                    //Else there are no membershipusers with a similar username
                    txtExternalUserName.Text = prefixLessUsername;
                    // These assignments are not suppressed, so the TextChanged handlers can mark
                    // the form modified and set _passwordchanged.
                    txtPassword.Text = "";
                    txtConfirmPassword.Text = "";

                    // Create new membershipUser
                    membershipUser = CreateMembershipUser();
                }

            }
        }

        // -------------------------------------------------------------------------

        private void txtShortName_TextChanged(object sender, EventArgs e)
        {
            // Typing clears a shown short-name error once the box is not empty and marks the form
            // modified.
            if (!_updatingData)
            {
                if (txtShortName.Text != ""
                    && errorProvider.GetError(txtShortName) != "")
                {
                    errorProvider.SetError(txtShortName, "");
                }
                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void txtName_TextChanged(object sender, EventArgs e)
        {
            // The error is cleared only for text that is neither empty nor the 'new' text,
            // matching the display-name rule in ValidateFields.
            if (!_updatingData)
            {
                if (txtName.Text != _resNew
                    && txtName.Text != ""
                    && errorProvider.GetError(txtName) != "")
                {
                    errorProvider.SetError(txtName, "");
                }

                SetModified(true);
            }

        }

        // -------------------------------------------------------------------------

        private void txtPassword_TextChanged(object sender, EventArgs e)
        {
            // Any typed change sets _passwordchanged, which turns on the history check in Save;
            // text equal to the marker does not clear a shown error.
            if (!_updatingData)
            {
                if (txtPassword.Text != ""
                    && txtPassword.Text != _defaultPassword
                    && errorProvider.GetError(txtPassword) != "")
                {
                    errorProvider.SetError(txtPassword, "");
                }

                SetModified(true);
                _passwordchanged = true;
            }
        }

        // -------------------------------------------------------------------------

        private void txtConfirmPassword_TextChanged(object sender, EventArgs e)
        {
            // Same handling as the password box, except that _passwordchanged is not set here.
            if (!_updatingData)
            {
                if (txtConfirmPassword.Text != ""
                    && txtConfirmPassword.Text != _defaultPassword
                    && errorProvider.GetError(txtConfirmPassword) != "")
                {
                    errorProvider.SetError(txtConfirmPassword, "");
                }

                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void txtEmail_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void ssnPIN_SSN_TextChanged(object sender, EventArgs e)
        {
            // Clearing the PIN error only needs non-empty text; the PIN itself is judged in
            // ValidateFields.
            if (!_updatingData)
            {
                if (ssnPIN.Text != ""
                    && errorProvider.GetError(ssnPIN) != "")
                {
                    errorProvider.SetError(ssnPIN, "");
                }
                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
           // Guards deactivation: with SFM activated, a user that cannot be inactivated as SFM
           // admin is switched back to active with a warning. Setting Checked back re-enters this
           // handler with the box checked, which skips the SFM test, marks the form modified and
           // runs the reactivation step before this call returns.
           if (!_updatingData)
            {
                // Test if user can be inactivated in SFM
                if (_sfmController != null && 
                    _sfmController.IsSFMActivated() && // SFM is activated
                    !chkActive.Checked && // Checkbox is uncheck (trying to inactivate)
                     _bindingManager != null && 
                    _bindingManager.Position != -1
                    )
                {
                    int selectedUserId = (int)((DataRowView)_bindingManager.Current).Row["UserID"];
                    bool userCanBeInactivated = this._sfmController.CanInactivateSFMAdmin(selectedUserId);

                    if (!userCanBeInactivated)
                    {
                        UserMessage.ShowWarning(Properties.Resources.frmUser_WarningCannotInactivateSFMAdmin);
                        chkActive.Checked = true;
                        return;
                    }
                }

                SetModified(true);

                // Any toggle of a user that was loaded inactive counts as reactivation, even if
                // the box ends unchecked again.
                if (_userLoadedAsInactive)
                {
                    _userReactivated = true;
                }
            
            }

        }

        // -------------------------------------------------------------------------

        private void ctrlUserGroups_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Checking or unchecking a group marks the form modified; the change reaches the link
            // table in Save through ctrlUserGroups.Save.
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void ctrlBusinesses_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        // -------------------------------------------------------------------------

        private void ctrlEmployees_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        #endregion

        /// <summary>
        /// Opens the user settings dialog. After OK it reloads everything, marks the form modified
        /// and, if strong password expiry is on and either the expiry value or the on/off flag
        /// changed, renews expiry for all active users.
        /// </summary>
        private void cmdSettings_Click(object sender, EventArgs e)
        {
            int oldnoOfPwdsToCheck = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.StrongPasswordExpiresMonth, SettingType.Application);
            bool oldNoOfPwdChk = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseStrongPasswordExpires, SettingType.Application);

            frmUserSettings frm = new frmUserSettings(this);
            DialogResult dr = frm.ShowDialog(this);
            this.Refresh();
            if (dr == DialogResult.OK)
            {
                this.Reload();

                SetModified(true);

                //if settingdays was changed and settings is changed to change all users, update every user.
                int newnoOfPwdsToCheck = (int)_opusSetting.GetSetting(9000, (byte)OtherSettings.StrongPasswordExpiresMonth, SettingType.Application);
                bool newNoOfPwdChk = (bool)_opusSetting.GetSetting(9000, (byte)OtherSettings.UseStrongPasswordExpires, SettingType.Application);

                if (newNoOfPwdChk)
                {
                    if (oldnoOfPwdsToCheck != newnoOfPwdsToCheck || oldNoOfPwdChk != newNoOfPwdChk)
                    {
                        // Passes -1 in the position where UpdateSelectedUserPasswordExpiry passes
                        // a single id.
                        OpusGlobal.Instance().MainWebService.UpdateActiveUsersPasswordExpiry(newnoOfPwdsToCheck, -1);
                    }
                }
                
            }
        }

        /// <summary>
        /// Switches between browsing and editing: modified enables Save and Undo and disables New
        /// and the user list. Marking modified is ignored while _updatingData is set or no user is
        /// current; clearing always applies. OkToLeave reads cmdSave.Enabled as the unsaved-changes
        /// flag.
        /// </summary>
        private void SetModified(bool modified)
        {
            if (modified == false
                || (!_updatingData
                    && _bindingManager != null
                    && _bindingManager.Count != 0
                    && _bindingManager.Position != -1))
            {
                this.permissionProvider.SetState(this.cmdNew, !modified);
                this.permissionProvider.SetState(this.cmdSave, modified);
                this.cmdUndo.Enabled = modified;
                this.permissionProvider.SetState(this.lstUsers, !modified);
                this.permissionProvider.ApplyPermissions();
            }
        }

        /// <summary>
        /// Delete and the Active box are enabled only for a current user other than the logged-in
        /// one, so no one can delete or deactivate themselves here. If txtUserID does not hold a
        /// number the parse throws, and both states stay as they were.
        /// </summary>
        private void SetDeleteEnabled()
        {
            try
            {
                OpusGlobal globals = OpusGlobal.Instance();
                bool enabled = false;
                if (_bindingManager != null
                    && _bindingManager.Count != 0
                    && _bindingManager.Position != -1
                    && int.Parse(txtUserID.Text) != globals.ActiveUser.UserID)
                {
                    enabled = true;
                }

                this.permissionProvider.SetState(this.cmdDelete, enabled);
                this.permissionProvider.SetState(this.chkActive, enabled);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// With true, disables the editing controls and grpUser, leaving New as the way forward;
        /// with false re-enables them, except that the e-prescription and SFM boxes stay disabled
        /// before login. Ends with LockSFMControls so an SFM lock overrides the enabling.
        /// </summary>
        private void SetButtonsNewOnly(bool newOnly)
        {
            try
            {
                this.chkAllEmployees.Enabled = !newOnly;
                this.ctrlEmployees.Enabled = !newOnly;
                this.lblRelatedEmployees.Enabled = !newOnly;
                this.ctrlBusinesses.Enabled = !newOnly;
                this.lblUserGroups.Enabled = !newOnly;
                this.permissionProvider.SetState(this.ctrlUserGroups, !newOnly);
                this.cboDefaultEmployee.Enabled = !newOnly;
                this.lblDefaultEmployee.Enabled = !newOnly;
                this.chkActive.Enabled = !newOnly;
                this.chkForceUserToChangePassword.Enabled = !newOnly;
                this.chkUsePKIlogin.Enabled = !newOnly;
                this.chkUserGroupExpires.Enabled = !newOnly;
                this.dateTimeUserGroupExpires.Enabled = !newOnly;

                this.lblExternalUserName.Enabled = !newOnly;
                this.txtExternalUserName.Enabled = !newOnly;
                this.lblUserName.Enabled = !newOnly;
                this.txtUserName.Enabled = !newOnly;
                this.lblShortName.Enabled = !newOnly;
                this.txtShortName.Enabled = !newOnly;
                this.lblName.Enabled = !newOnly;
                this.txtName.Enabled = !newOnly;
                this.lblPassword.Enabled = !newOnly;
                this.txtPassword.Enabled = !newOnly;
                this.lblConfirmPassword.Enabled = !newOnly;
                this.txtConfirmPassword.Enabled = !newOnly;
                this.cmdOpenExternalUser.Enabled = !newOnly;
                this.lblBusinesses.Enabled = !newOnly;
                this.chkAllBusinesses.Enabled = !newOnly;
                this.grpUser.Enabled = !newOnly;
                chkEprescriptionAssistant.Enabled = !newOnly && (!this._isBeforeLogin);
                chkEprescriptionPrescriber.Enabled = !newOnly && (!this._isBeforeLogin);

                chkSFMAdmin.Enabled = !newOnly && (!this._isBeforeLogin);

                chkSfmAssistant.Enabled = !newOnly && (!this._isBeforeLogin);
                chkAnonymizedTimebook.Enabled = !newOnly;

                this.LockSFMControls();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Returns true when the name contains no colon.
        /// </summary>
        private static bool IsExternalUserName(string userName)
        {
            // NOTE: Assumes that UserName is not prefixed with Domain if not External User
            bool result = userName.IndexOf(":") == -1;
            return result;
        }

        /// <summary>
        /// Derives the login name: the text before the first colon, lowercased, when there is a
        /// colon, otherwise the whole name lowercased. For example dom:User1 gives dom, and User1
        /// gives user1.
        /// </summary>
        private static string GetDefaultExternalUserName(string userName)
        {
            string result = "";
            if (!IsExternalUserName(userName))
            {
                result = userName.Substring(0, userName.IndexOf(":")).ToLower();
            }
            else
            {
                result = userName.ToLower();
            }

            return result;
        }

        private void TraceUserDS(UserDS userDS)
        {
            if (userDS.User.Rows.Count != 0)
            {
                for (int i = 0; i < userDS.User.Rows.Count; i++)
                {
                    UserDS.UserRow row = (UserDS.UserRow)userDS.User.Rows[i];
                    if (row != null)
                    {
                        UserDS.lnkPermissionUserBusinessRow[] childRows = row.GetlnkPermissionUserBusinessRows();
                    }
                }
            }
        }

        private void TraceAdUserId()
        {
            UserDS.UserRow row = (UserDS.UserRow)((DataRowView)_bindingManager.Current).Row;
            TraceAdUserId(row);
        }

        private void TraceAdUserId(UserDS.UserRow userRow)
        {
            try
            {
                if (userRow != null)
                {
                    if (!userRow.IsExternalUser_IDNull())
                    {
                        int extUserId = userRow.ExternalUser_ID;
                        UserDS.ExternalUserRow externalUserRow = null;
                        externalUserRow = userRow.ExternalUserRow;
                        TraceAdUserId(externalUserRow);
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        private void TraceAdUserId(UserDS.ExternalUserRow externalUserRow)
        {
            if (externalUserRow != null)
            {
                string tmpAdUserId = (!externalUserRow.IsADUser_IDNull() ? externalUserRow.ADUser_ID : null);
            }
        }

        /// <summary>
        /// Returns whether the form may move away from the current user. With unsaved changes (Save
        /// enabled) it asks Yes/No/Cancel: Yes saves and returns Save's result, No undoes and
        /// returns true, Cancel returns false. An exception is reported and true returned.
        /// </summary>
        private bool OkToLeave()
        {
            bool result = true;

            try
            {
                if (_bindingManager != null
                    && _bindingManager.Position != -1
                    && cmdSave.Enabled == true)
                {
                    DialogResult res = UserMessage.ShowWarningQuestionCancel(
                        this, _resSaveChangesQuestion);
                    this.Refresh();

                    if (res == DialogResult.Yes)
                    {
                        result = Save();
                    }
                    else if (res == DialogResult.No)
                    {
                        Undo();
                    }
                    else
                    {
                        result = false;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            return result;
        }

        /// <summary>
        /// Sets the permission level that Save requires: ReadOnly when the selected list entry is
        /// the logged-in user, Locked otherwise and when no user is current. A
        /// RowNotInTableException is ignored and leaves Save's level unchanged.
        /// </summary>
        private void UpdatePermissions()
        {
            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                Permission permission = Permission.ReadOnly;
                if (_bindingManager != null
                    && _bindingManager.Count != 0
                    && _bindingManager.Position != -1)
                {
                    if (lstUsers.SelectedIndex < lstUsers.Items.Count
                        && !(lstUsers.SelectedValue is UserDS.UserRow))
                    {
                        // SelectedValue is compared with DBNull before the int cast.
                        int? selectedValue = (lstUsers.SelectedValue == DBNull.Value) ? null : (int?)lstUsers.SelectedValue;
                        if (selectedValue != null && selectedValue == globals.ActiveUser.UserID)
                        {
                            permission = Permission.ReadOnly;
                        }
                        else
                        {
                            permission = Permission.Locked;
                        }
                    }
                    else
                    {
                        permission = Permission.Locked;
                    }
                }
                else
                {
                    permission = Permission.Locked;
                }

                permissionProvider.SetPermission(cmdSave, permission);
                permissionProvider.ApplyPermissions();
            }
            catch (RowNotInTableException)
            {
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Registers the form's controls with permissionProvider: each gets Entity.UserModule and
        /// an initial state, and every control except Save also gets Permission.Locked. The user
        /// list's state follows _hasAllAccess, the e-prescription and SFM boxes start off before
        /// login, and Save gets its level from UpdatePermissions at the end.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                OpusGlobal globals = OpusGlobal.Instance();

                // Stored for the user list's state set below.
                _hasAllAccess = globals.Permission.HasAccess(Entity.UserModule, Permission.Locked);

                permissionProvider.SetEntity(cmdNew, Entity.UserModule);
                permissionProvider.SetPermission(cmdNew, Permission.Locked);
                permissionProvider.SetState(cmdNew, true);

                permissionProvider.SetEntity(cmdSave, Entity.UserModule);
                permissionProvider.SetState(cmdSave, false);

                permissionProvider.SetEntity(cmdDelete, Entity.UserModule);
                permissionProvider.SetPermission(cmdDelete, Permission.Locked);
                permissionProvider.SetState(cmdDelete, true);

                permissionProvider.SetEntity(lstUsers, Entity.UserModule);
                permissionProvider.SetPermission(lstUsers, Permission.Locked);
                permissionProvider.SetState(lstUsers, _hasAllAccess);

                permissionProvider.SetEntity(ctrlUserGroups, Entity.UserModule);
                permissionProvider.SetPermission(ctrlUserGroups, Permission.Locked);
                permissionProvider.SetState(ctrlUserGroups, true);

                permissionProvider.SetEntity(cmdRestoreDefaultUserGroups, Entity.UserModule);
                permissionProvider.SetPermission(cmdRestoreDefaultUserGroups, Permission.Locked);
                permissionProvider.SetState(cmdRestoreDefaultUserGroups, true);

                permissionProvider.SetEntity(chkActive, Entity.UserModule);
                permissionProvider.SetPermission(chkActive, Permission.Locked);
                permissionProvider.SetState(chkActive, true);

                permissionProvider.SetEntity(this.cmdSettings, Entity.UserModule);
                permissionProvider.SetPermission(this.cmdSettings, Permission.Locked);
                permissionProvider.SetState(this.cmdSettings, true);

                permissionProvider.SetEntity(this.chkForceUserToChangePassword, Entity.UserModule);
                permissionProvider.SetPermission(this.chkForceUserToChangePassword, Permission.Locked);
                permissionProvider.SetState(this.chkForceUserToChangePassword, true);

                permissionProvider.SetEntity(this.chkUsePKIlogin, Entity.UserModule);
                permissionProvider.SetPermission(this.chkUsePKIlogin, Permission.Locked);
                permissionProvider.SetState(this.chkUsePKIlogin, true);

                permissionProvider.SetEntity(this.chkUserGroupExpires, Entity.UserModule);
                permissionProvider.SetPermission(this.chkUserGroupExpires, Permission.Locked);
                permissionProvider.SetState(this.chkUserGroupExpires, true);

                permissionProvider.SetEntity(this.dateTimeUserGroupExpires, Entity.UserModule);
                permissionProvider.SetPermission(this.dateTimeUserGroupExpires, Permission.Locked);
                permissionProvider.SetState(this.dateTimeUserGroupExpires, true);

                permissionProvider.SetEntity(cboDefaultEmployee, Entity.UserModule);
                permissionProvider.SetPermission(cboDefaultEmployee, Permission.Locked);
                permissionProvider.SetState(cboDefaultEmployee, true);

                permissionProvider.SetEntity(this.chkEprescriptionAssistant, Entity.UserModule);
                permissionProvider.SetPermission(this.chkEprescriptionAssistant, Permission.Locked);
                permissionProvider.SetState(this.chkEprescriptionAssistant, !this._isBeforeLogin);

                permissionProvider.SetEntity(this.chkEprescriptionPrescriber, Entity.UserModule);
                permissionProvider.SetPermission(this.chkEprescriptionPrescriber, Permission.Locked);
                permissionProvider.SetState(this.chkEprescriptionPrescriber, !this._isBeforeLogin);


                permissionProvider.SetEntity(this.chkSFMAdmin, Entity.UserModule);
                permissionProvider.SetPermission(this.chkSFMAdmin, Permission.Locked);
                permissionProvider.SetState(this.chkSFMAdmin, !this._isBeforeLogin);

                permissionProvider.SetEntity(chkSfmAssistant, Entity.UserModule);
                permissionProvider.SetPermission(chkSfmAssistant, Permission.Locked);
                permissionProvider.SetState(chkSfmAssistant, !this._isBeforeLogin);


                permissionProvider.SetEntity(this.chkAnonymizedTimebook, Entity.UserModule);
                permissionProvider.SetPermission(this.chkAnonymizedTimebook, Permission.Locked);
                permissionProvider.SetState(this.chkAnonymizedTimebook, true);

                UpdatePermissions();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Loads control captions and the _res message texts from resources. Validation, Clear and
        /// the confirmation prompts read the _res texts, so this has to run before them, as the
        /// constructor ensures. An exception is only traced, leaving the remaining texts at their
        /// defaults.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmUser_Text;
                lblUsers.Text = Properties.Resources.frmUser_lblUsers_Text + ":";

                cmdRestoreDefaultUserGroups.Text = Properties.Resources.frmUserGroup_cmdRestoreDefaultUserGroups_Text;

                toolTip.SetToolTip(cmdSettings, Properties.Resources.frmUserSettings_Text);
                toolTip.SetToolTip(cmdNew, OPUS.UI.General.Properties.Resources.cmdNew_Text);
                toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                toolTip.SetToolTip(cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);
                toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

                lblExternalUserName.Text = Properties.Resources.ResText_ExternalUser + ":";
                lblName.Text = OPUS.UI.General.Properties.Resources.ResText_Name + ":";
                lblUserName.Text = OPUS.UI.General.Properties.Resources.ResText_Username + ":";
                lblShortName.Text = OPUS.UI.General.Properties.Resources.ResText_ShortName + ":";
                lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password + ":";
                lblConfirmPassword.Text = OPUS.UI.General.Properties.Resources.ResText_ConfirmPassword + ":";

                lblPIN.Text = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber + ":";
                lblEmail.Text = OPUS.UI.General.Properties.Resources.ResText_Email + ":";
                lblDefaultEmployee.Text = Properties.Resources.frmUser_lblDefaultEmployee_Text + ":";
                grpUser.Text = OPUS.UI.General.Properties.Resources.ResText_User;
                lblRelatedEmployees.Text = Properties.Resources.frmUser_lblRelatedEmployees_Text + ":";
                lblBusinesses.Text = Properties.Resources.frmUser_lblBusinesses_Text + ":";
                lblUserGroups.Text = Properties.Resources.ctrlUserGroup_labelUserGroupName_Text + ":";
                chkActive.Text = OPUS.UI.General.Properties.Resources.ResText_Active;
                chkForceUserToChangePassword.Text = Properties.Resources.frmUser_ForceUpdatePassword;
                chkAllBusinesses.Text = OPUS.UI.General.Properties.Resources.ResText_All;
                chkAllEmployees.Text = OPUS.UI.General.Properties.Resources.ResText_All;

                chkEprescriptionAssistant.Text = Properties.Resources.frmUser_EprescriptionAssistant;
                chkEprescriptionPrescriber.Text = Properties.Resources.frmUser_EprescriptionPrescriber;
                chkSFMAdmin.Text = Properties.Resources.frmUser_chkSFMAdmin;
                chkSfmAssistant.Text = Properties.Resources.frmUser_chkSfmAssistant;
                chkAnonymizedTimebook.Text = Properties.Resources.frmUser_AnonymizedTimebook;

                // The 'none' text is also what ValidateFields refuses as a login name, so a login
                // spelled like this text cannot be saved.
                _resNone = OPUS.UI.General.Properties.Resources.ResText_None;
                _resNew = OPUS.UI.General.Properties.Resources.ResText_New;
                _resDeleteUser = Properties.Resources.frmUser_DeleteUser;
                // The restore button's caption followed by a question mark becomes the
                // confirmation question.
                _resRestoreDefaultUserGroups = Properties.Resources.frmUserGroup_cmdRestoreDefaultUserGroups_Text + "?";
                _resNotValidUserName = Properties.Resources.frmUser_NotValidUsername;
                _resNotValidUserNamePrefix = Properties.Resources.frmUser_NotValidUsernamePrefix;
                _resNotUniqueUserName = Properties.Resources.frmUser_NotUniqueUsername;
                _resNotValidEmptyShortName = Properties.Resources.frmUser_NotValidEmptyShortName;
                _resNotUniqueShortName = Properties.Resources.frmUser_NotUniqueShortName;
                _resNotValidDisplayName = Properties.Resources.frmUser_NotValidDisplayName;
                _resNotValidPIN = Properties.Resources.frmUser_NotValidPIN;
                _resCreateFailed = OPUS.UI.General.Properties.Resources.ResText_CreateFailed;
                _resSaveFailed = OPUS.UI.General.Properties.Resources.ResText_SaveFailed;
                _resDeleteFailed = OPUS.UI.General.Properties.Resources.ResText_DeleteFailed;
                _resUntouchableUser = Properties.Resources.frmUser_UntouchableUser;
                _resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;
                _resChangePasswordFailed = Properties.Resources.frmUser_ChangePasswordFailed;
                // The resource holds line breaks as a backslash followed by n; they become real
                // newlines for the message box.
                _resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace(@"\n", "\n");

                chkUserGroupExpires.Text = Properties.Resources.frmUserGroup_chkExpires_Text + ":";
                this.chkHideInactive.Text = Properties.Resources.frmUser_chkHideInactiveUsers;
                chkUsePKIlogin.Text = Properties.Resources.frmUser_chkUsePKIlogin;
                lblSearchFirstLastname.Text = Properties.Resources.frmUser_lblSearchFirstLastname_Text;
                btnSearch.Text = Properties.Resources.frmUser_btnSearch_Text;
                btnClear.Text = Properties.Resources.frmUser_btnClear_Text;
                grpSearch.Text = Properties.Resources.frmUser_grpSearch_Text;

                grpCopySettings.Text =  Properties.Resources.frmUser_grpCopySettings_Text;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Leaving either password box checks the rules without the history check.
        /// </summary>
        private void txtPassword_Leave(object sender, EventArgs e)
        {
            ValidatePassword(false);

        }

        private void txtConfirmPassword_Leave(object sender, EventArgs e)
        {
            ValidatePassword(false);
        }

        private void chkForceUserToChangePassword_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        /// <summary>
        /// Enables the date picker when checked; when unchecked, it assigns the current time and
        /// then null so the picker ends up empty, and disables it. SetModified(true) here is itself
        /// ignored while _updatingData is set.
        /// </summary>
        private void chkUserGroupExpires_CheckedChanged(object sender, EventArgs e)
        {
            SetModified(true);
            if (chkUserGroupExpires.Checked)
            {
                this.dateTimeUserGroupExpires.Enabled = true;
            }
            else
            {
                dateTimeUserGroupExpires.Value = DateTime.Now;
                dateTimeUserGroupExpires.Value = null;
                this.dateTimeUserGroupExpires.Enabled = false;
            }
            
        }

        private void dateTimeUserGroupExpires_ValueChanged(object sender, EventArgs e)
        {
            SetModified(true);            
        }

        private void InitializeDateTimePickerExpiry()
        {
            dateTimeUserGroupExpires.Format = DateTimePickerFormat.Short;
        }

        /// <summary>
        /// F1 opens this form's help entry through HelpActivator.
        /// </summary>
        private void frmUser_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                OPUS.BusinessLogic.Controllers.
                    HelpActivator.ShowHelp(this, "109");
            }
        }

        /// <summary>
        /// There is no _updatingData check, so the assignment in GetSettings also saves the setting
        /// and refills both lists.
        /// </summary>
        private void chkHideInactive_CheckedChanged(object sender, EventArgs e)
        {
                _opusSetting.SaveSetting(9000, (byte)OtherSettings.HideInactiveUsersFromList, chkHideInactive.Checked);
                _settingShowOnlyActiveUsers = chkHideInactive.Checked;
                FillUserLists(chkHideInactive.Checked);
        }

        private void btnSearch_Click_1(object sender, EventArgs e)
        {
            // Searches with the hide-inactive box's current state.
            FillUserLists(chkHideInactive.Checked); // This will filter user according the current selected mode
        }

        private void btnClear_Click(object sender, EventArgs e)
        {
            txtSearchFirstLastName.Text = "";
            FillUserLists(chkHideInactive.Checked);
        }

        private void txtSearchFirstLastName_KeyDown(object sender, KeyEventArgs e)
        {
            // Enter in the search box runs the same refill as the Search button.
            if (e.KeyData == Keys.Return)
            {
                FillUserLists(chkHideInactive.Checked);
            }
        }

        /// <summary>
        /// The force-password caption switches to its PKI wording whenever PKI login is checked,
        /// also while a user is being loaded.
        /// </summary>
        private void chkUsePKIlogin_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
            if (this.chkUsePKIlogin.Checked)
            {
                this.chkForceUserToChangePassword.Text = Properties.Resources.frmUser_ForceUpdatePassword_PKI;
            }
            else
            {
                this.chkForceUserToChangePassword.Text = Properties.Resources.frmUser_ForceUpdatePassword;
            }
        }

        /// <summary>
        /// Assistant and prescriber exclude each other: checking one unchecks the other, whose
        /// handler then only marks the form modified.
        /// </summary>
        private void chkEprescriptionAssistant_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
            if (chkEprescriptionAssistant.Checked)
            {
                chkEprescriptionPrescriber.Checked = false;
            }
        }

        private void chkEprescriptionPrescriber_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
            if (chkEprescriptionPrescriber.Checked)
            {
                chkEprescriptionAssistant.Checked = false;
            }
        }

        /// <summary>
        /// Renews password expiry for one id when strong password expiry is enabled, using the
        /// StrongPasswordExpiresMonth setting; Save passes the user's ExternalUser_ID.
        /// </summary>
        private void UpdateSelectedUserPasswordExpiry(int userID)
        {
            Boolean _settingForceUpdatePasswords = (bool)_opusSetting.GetSetting(
                9000, (byte)OtherSettings.UseStrongPasswordExpires, SettingType.Application);

            if (_settingForceUpdatePasswords)
            {
                int _settingNoOfPwdsToCheck = (int)_opusSetting.GetSetting(
                    9000, (byte)OtherSettings.StrongPasswordExpiresMonth, SettingType.Application);

                OpusGlobal.Instance().MainWebService.UpdateActiveUsersPasswordExpiry(_settingNoOfPwdsToCheck, userID);
            }
        }

        private void chkAnonymizedTimebook_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        /// <summary>
        /// Checks the SFM admin prerequisites as soon as the box is checked: no default employee, a
        /// PIN, a two-part name and no other SFM admin under that PIN. A failure shows its message
        /// and unchecks the box, which re-enters this handler; its else branch re-enables the
        /// assistant box and marks the form modified before this call returns. Success disables and
        /// clears the SFM assistant box, since one user cannot be both.
        /// </summary>
        private void chkSFMAdmin_CheckedChanged(object sender, EventArgs e)
        {
            
            if (!_updatingData)
            {
            if (this.chkSFMAdmin.Checked)
            {
                if (this.cboDefaultEmployee.SelectedIndex > 0)  //Not none selected
                {
                    this.errorProvider.SetError(this.cboDefaultEmployee,
                                                Properties.Resources.
                                                    frmUser_WarningSFMAdminAndSelectedProvider);
                    this.chkSFMAdmin.Checked = false;
                    return;
                }

                if (string.IsNullOrEmpty(this.ssnPIN.Text))
                {
                    this.errorProvider.SetError(this.ssnPIN, Properties.Resources.frmUser_WarningSFMMissingSSN);
                    this.chkSFMAdmin.Checked = false;
                    return;
                }
                else
                {
                    if (!CheckSfmName())
                    {
                        this.errorProvider.SetError(this.txtName, Properties.Resources.frmUser_WarningSFMRequiresFirstAndLastName);
                        this.chkSFMAdmin.Checked = false;
                        return;
                    }
                }

                string name = this.txtName.Text;

                string existingName = "";
                // Skipped without an SFM controller, so then only the local checks apply.
                if (this._sfmController != null && this._sfmController.IsSFMAdmin(this.ssnPIN.Text, out existingName))
                {
                    UserMessage.ShowWarning(
                        string.Format(Properties.Resources.frmUser_WarningUserIsAlreadySMFAdmin, name, existingName, this.ssnPIN.Text));
                    this.chkSFMAdmin.Checked = false;
                    return;
                }

                //Disable Sfm Assistant checkbox if sfmadmin. sfmcenter assistant and sfmadmin cannot be the same user.
                chkSfmAssistant.Enabled = false;
                chkSfmAssistant.Checked = false;

            }
            else
            {
                //Reactivate Sfm Assistant if Sfm admin is unckecked
                chkSfmAssistant.Enabled = true;
            }
                SetModified(true);
            }

        }

        /// <summary>
        /// Same pattern for SFM assistant: a PIN and a two-part name are required, and the PIN must
        /// not already be registered in SFM as an assistant or as an employee. Success disables and
        /// clears the SFM admin box; unchecking re-enables it.
        /// </summary>
        private void chkSfmAssistant_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                if (this.chkSfmAssistant.Checked)
                {
                    if (string.IsNullOrEmpty(this.ssnPIN.Text))
                    {
                        this.errorProvider.SetError(this.ssnPIN,
                                                    Properties.Resources.frmUser_WarningSFMMissingSSN);
                        this.chkSfmAssistant.Checked = false;
                        return;
                    }
                    else
                    {
                        if (!CheckSfmName())
                        {
                            this.errorProvider.SetError(this.txtName,
                                                        Properties.Resources.
                                                            frmUser_WarningSFMRequiresFirstAndLastName);
                            this.chkSfmAssistant.Checked = false;
                            return;
                        }
                    }

                    string name = this.txtName.Text;

                    string existingName = "";
                    // Test if user is already registred for SFM as assistant
                    if (this._sfmController != null && this._sfmController.IsSFMAssistant(this.ssnPIN.Text, out existingName))
                    {
                        UserMessage.ShowWarning(
                            string.Format(Properties.Resources.frmUser_WarningUserIsAlreadySMFAssistant, name, existingName,
                                          this.ssnPIN.Text));
                        this.chkSfmAssistant.Checked = false;
                        return;
                    }

                    // Test if user is already registred for SFM as employee
                    if (this._sfmController != null && this._sfmController.IsSFMAssistantEmployee(this.ssnPIN.Text, out existingName))
                    {
                        UserMessage.ShowWarning(
                            string.Format(Properties.Resources.frmUser_WarningUserIsAlreadySMFEmployee, name, existingName,
                                          this.ssnPIN.Text));
                        this.chkSfmAssistant.Checked = false;
                        return;
                    }

                    //Disable SFM admin checkbox if sfmcenter assistant. sfmcenter assistant and sfmadmin cannot be the same user.
                    chkSFMAdmin.Enabled = false;
                    chkSFMAdmin.Checked = false;
                }
                else
                {
                    //Reactivate sfm admin checkbox if sfm center assistant is unchecked
                    chkSFMAdmin.Enabled = true;
                    
                }
                SetModified(true);
            }
        }

        /// <summary>
        /// Splits on single spaces and requires at least two parts. Ann gives one part and fails;
        /// Ann Li passes, and so does Ann followed by a space, which splits into Ann and an empty
        /// part.
        /// </summary>
        private bool CheckSfmName()
        {
            List<string> nameParts = this.txtName.Text.Split(new char[] { ' ' }).ToList();
            return (nameParts.Count >= 2);
        }

        #region InitializeComponent

        /// <summary>
        /// Creates the controls, sets their layout and wires their events to the handlers above. It
        /// also registers per-field rules on errorProvider (allow-empty, field type, minimum and
        /// maximum size, such as a maximum of 6 for the short name and 50 for the user name). The
        /// constructor calls it before Translate, which replaces the captions set here.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdNew = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.lstUsers = new OPUS.UI.General.OpusListBox();
            this.lblUsers = new OPUS.UI.General.OpusLabel();
            this.chkAllEmployees = new OPUS.UI.General.OpusCheckBox();
            this.ctrlEmployees = new OPUS.UI.General.ctrlCheckedListBox();
            this.lblRelatedEmployees = new OPUS.UI.General.OpusLabel();
            this.ctrlBusinesses = new OPUS.UI.General.ctrlCheckedListBox();
            this.lblUserGroups = new OPUS.UI.General.OpusLabel();
            this.ctrlUserGroups = new OPUS.UI.General.ctrlCheckedListBox();
            this.cboDefaultEmployee = new OPUS.UI.General.OpusComboBox();
            this.lblDefaultEmployee = new OPUS.UI.General.OpusLabel();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.txtUserName = new OPUS.UI.General.OpusTextBox();
            this.cmdOpenExternalUser = new OPUS.UI.General.OpusButton();
            this.lblBusinesses = new OPUS.UI.General.OpusLabel();
            this.chkAllBusinesses = new OPUS.UI.General.OpusCheckBox();
            this.grpUser = new OPUS.UI.General.OpusGroupBox();
            this.chkSfmAssistant = new OPUS.UI.General.OpusCheckBox();
            this.chkSFMAdmin = new OPUS.UI.General.OpusCheckBox();
            this.chkAnonymizedTimebook = new OPUS.UI.General.OpusCheckBox();
            this.grpCopySettings = new OPUS.UI.General.OpusGroupBox();
            this.cboCopyUserSettings = new OPUS.UI.General.OpusComboBox();
            this.chkEprescriptionPrescriber = new OPUS.UI.General.OpusCheckBox();
            this.chkEprescriptionAssistant = new OPUS.UI.General.OpusCheckBox();
            this.chkUsePKIlogin = new OPUS.UI.General.OpusCheckBox();
            this.chkUserGroupExpires = new OPUS.UI.General.OpusCheckBox();
            this.dateTimeUserGroupExpires = new OPUS.UI.General.OpusDateTimePickerNullable();
            this.chkForceUserToChangePassword = new OPUS.UI.General.OpusCheckBox();
            this.ssnPIN = new OpusSSN();
            this.lblPIN = new OPUS.UI.General.OpusLabel();
            this.txtEmail = new OPUS.UI.General.OpusTextBox();
            this.lblEmail = new OPUS.UI.General.OpusLabel();
            this.txtShortName = new OPUS.UI.General.OpusTextBox();
            this.lblShortName = new OPUS.UI.General.OpusLabel();
            this.txtConfirmPassword = new OPUS.UI.General.OpusTextBox();
            this.lblConfirmPassword = new OPUS.UI.General.OpusLabel();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.txtExternalUserName = new OPUS.UI.General.OpusTextBox();
            this.lblExternalUserName = new OPUS.UI.General.OpusLabel();
            this.lblUserName = new OPUS.UI.General.OpusLabel();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.txtUserID = new OPUS.UI.General.OpusTextBox();
            this.cmdRestoreDefaultUserGroups = new OPUS.UI.General.OpusButton();
            this.cmdSettings = new OPUS.UI.General.OpusButton();
            this.chkHideInactive = new OPUS.UI.General.OpusCheckBox();
            this.grpSearch = new OPUS.UI.General.OpusGroupBox();
            this.btnSearch = new OPUS.UI.General.OpusButton();
            this.btnClear = new OPUS.UI.General.OpusButton();
            this.txtSearchFirstLastName = new OPUS.UI.General.OpusTextBox();
            this.lblSearchFirstLastname = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpUser.SuspendLayout();
            this.grpCopySettings.SuspendLayout();
            this.grpSearch.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = global::OPUS.UI.Main.Properties.Resources.Undo;
            this.cmdUndo.Location = new System.Drawing.Point(632, 476);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 8;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.Location = new System.Drawing.Point(564, 476);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 6;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.cmdDelete.Location = new System.Drawing.Point(599, 476);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(31, 32);
            this.cmdDelete.TabIndex = 7;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Visible = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.cmdNew.Location = new System.Drawing.Point(530, 476);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 5;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(670, 476);
            this.cmdClose.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 9;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // lstUsers
            // 
            this.lstUsers.Location = new System.Drawing.Point(8, 45);
            this.lstUsers.Name = "lstUsers";
            this.lstUsers.Size = new System.Drawing.Size(152, 329);
            this.lstUsers.TabIndex = 1;
            this.lstUsers.SelectedIndexChanged += new System.EventHandler(this.lstUser_SelectedIndexChanged);
            // 
            // lblUsers
            // 
            this.lblUsers.BorderColor = System.Drawing.Color.Black;
            this.lblUsers.BorderWidth = 1;
            this.lblUsers.Location = new System.Drawing.Point(8, 24);
            this.lblUsers.Name = "lblUsers";
            this.lblUsers.Size = new System.Drawing.Size(100, 16);
            this.lblUsers.TabIndex = 0;
            this.lblUsers.Text = "Users:";
            // 
            // chkAllEmployees
            // 
            this.chkAllEmployees.DockingControl = null;
            this.chkAllEmployees.Location = new System.Drawing.Point(351, 181);
            this.chkAllEmployees.Name = "chkAllEmployees";
            this.chkAllEmployees.Size = new System.Drawing.Size(57, 15);
            this.chkAllEmployees.TabIndex = 25;
            this.chkAllEmployees.Text = "All";
            this.chkAllEmployees.CheckedChanged += new System.EventHandler(this.chkAllEmployees_CheckedChanged);
            // 
            // ctrlEmployees
            // 
            this.ctrlEmployees.CheckOnClick = true;
            this.ctrlEmployees.Location = new System.Drawing.Point(350, 205);
            this.ctrlEmployees.Name = "ctrlEmployees";
            this.ctrlEmployees.Size = new System.Drawing.Size(201, 109);
            this.ctrlEmployees.TabIndex = 26;
            this.ctrlEmployees.SelectedIndexChanged += new System.EventHandler(this.ctrlEmployees_SelectedIndexChanged);
            // 
            // lblRelatedEmployees
            // 
            this.lblRelatedEmployees.BorderColor = System.Drawing.Color.Black;
            this.lblRelatedEmployees.BorderWidth = 1;
            this.lblRelatedEmployees.Location = new System.Drawing.Point(350, 162);
            this.lblRelatedEmployees.Name = "lblRelatedEmployees";
            this.lblRelatedEmployees.Size = new System.Drawing.Size(178, 16);
            this.lblRelatedEmployees.TabIndex = 24;
            this.lblRelatedEmployees.Text = "Related Employees:";
            // 
            // ctrlBusinesses
            // 
            this.ctrlBusinesses.CheckOnClick = true;
            this.ctrlBusinesses.Location = new System.Drawing.Point(350, 70);
            this.ctrlBusinesses.Name = "ctrlBusinesses";
            this.ctrlBusinesses.Size = new System.Drawing.Size(203, 49);
            this.ctrlBusinesses.TabIndex = 23;
            this.ctrlBusinesses.SelectedIndexChanged += new System.EventHandler(this.ctrlBusinesses_SelectedIndexChanged);
            // 
            // lblUserGroups
            // 
            this.lblUserGroups.BorderColor = System.Drawing.Color.Black;
            this.lblUserGroups.BorderWidth = 1;
            this.lblUserGroups.Location = new System.Drawing.Point(30, 208);
            this.lblUserGroups.Name = "lblUserGroups";
            this.lblUserGroups.Size = new System.Drawing.Size(110, 16);
            this.lblUserGroups.TabIndex = 16;
            this.lblUserGroups.Text = "User Groups:";
            // 
            // ctrlUserGroups
            // 
            this.ctrlUserGroups.CheckOnClick = true;
            this.ctrlUserGroups.Location = new System.Drawing.Point(154, 205);
            this.ctrlUserGroups.Name = "ctrlUserGroups";
            this.ctrlUserGroups.Size = new System.Drawing.Size(180, 109);
            this.ctrlUserGroups.TabIndex = 17;
            this.ctrlUserGroups.SelectedIndexChanged += new System.EventHandler(this.ctrlUserGroups_SelectedIndexChanged);
            // 
            // cboDefaultEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboDefaultEmployee, true);
            this.cboDefaultEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboDefaultEmployee, OPUS.UI.General.FieldType.General);
            this.cboDefaultEmployee.IntegralHeight = false;
            this.cboDefaultEmployee.Location = new System.Drawing.Point(154, 117);
            this.errorProvider.SetMaxSize(this.cboDefaultEmployee, 0);
            this.errorProvider.SetMinSize(this.cboDefaultEmployee, 0);
            this.cboDefaultEmployee.Name = "cboDefaultEmployee";
            this.cboDefaultEmployee.Size = new System.Drawing.Size(181, 21);
            this.cboDefaultEmployee.TabIndex = 11;
            this.cboDefaultEmployee.SelectedIndexChanged += new System.EventHandler(this.cboDefaultEmployee_SelectedIndexChanged);
            // 
            // lblDefaultEmployee
            // 
            this.lblDefaultEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblDefaultEmployee.BorderWidth = 1;
            this.lblDefaultEmployee.Location = new System.Drawing.Point(30, 120);
            this.lblDefaultEmployee.Name = "lblDefaultEmployee";
            this.lblDefaultEmployee.Size = new System.Drawing.Size(110, 16);
            this.lblDefaultEmployee.TabIndex = 10;
            this.lblDefaultEmployee.Text = "Default employee:";
            // 
            // chkActive
            // 
            this.chkActive.DockingControl = null;
            this.chkActive.Location = new System.Drawing.Point(30, 313);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(110, 24);
            this.chkActive.TabIndex = 18;
            this.chkActive.Text = "Active";
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // txtUserName
            // 
            this.errorProvider.SetAllowEmpty(this.txtUserName, false);
            this.errorProvider.SetFieldType(this.txtUserName, OPUS.UI.General.FieldType.String);
            this.txtUserName.Location = new System.Drawing.Point(154, 42);
            this.errorProvider.SetMaxSize(this.txtUserName, 50);
            this.errorProvider.SetMinSize(this.txtUserName, 0);
            this.txtUserName.Name = "txtUserName";
            this.txtUserName.Size = new System.Drawing.Size(181, 20);
            this.txtUserName.TabIndex = 5;
            this.txtUserName.TextChanged += new System.EventHandler(this.txtUserName_TextChanged);
            this.txtUserName.Leave += new System.EventHandler(this.txtUserName_Leave);
            // 
            // cmdOpenExternalUser
            // 
            this.cmdOpenExternalUser.DockingControl = null;
            this.cmdOpenExternalUser.Location = new System.Drawing.Point(307, 20);
            this.cmdOpenExternalUser.Name = "cmdOpenExternalUser";
            this.cmdOpenExternalUser.Size = new System.Drawing.Size(28, 21);
            this.cmdOpenExternalUser.TabIndex = 3;
            this.cmdOpenExternalUser.Text = "...";
            this.cmdOpenExternalUser.Click += new System.EventHandler(this.cmdOpenExternalUser_Click);
            // 
            // lblBusinesses
            // 
            this.lblBusinesses.BorderColor = System.Drawing.Color.Black;
            this.lblBusinesses.BorderWidth = 1;
            this.lblBusinesses.Location = new System.Drawing.Point(350, 26);
            this.lblBusinesses.Name = "lblBusinesses";
            this.lblBusinesses.Size = new System.Drawing.Size(100, 16);
            this.lblBusinesses.TabIndex = 21;
            this.lblBusinesses.Text = "Businesses:";
            // 
            // chkAllBusinesses
            // 
            this.chkAllBusinesses.DockingControl = null;
            this.chkAllBusinesses.Location = new System.Drawing.Point(351, 46);
            this.chkAllBusinesses.Name = "chkAllBusinesses";
            this.chkAllBusinesses.Size = new System.Drawing.Size(57, 15);
            this.chkAllBusinesses.TabIndex = 22;
            this.chkAllBusinesses.Text = "All";
            this.chkAllBusinesses.CheckedChanged += new System.EventHandler(this.chkAllBusinesses_CheckedChanged);
            // 
            // grpUser
            // 
            this.grpUser.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | (System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right))));
            this.grpUser.Controls.Add(this.chkSfmAssistant);
            this.grpUser.Controls.Add(this.chkSFMAdmin);
            this.grpUser.Controls.Add(this.chkAnonymizedTimebook);
            this.grpUser.Controls.Add(this.grpCopySettings);
            this.grpUser.Controls.Add(this.chkEprescriptionPrescriber);
            this.grpUser.Controls.Add(this.chkEprescriptionAssistant);
            this.grpUser.Controls.Add(this.chkUsePKIlogin);
            this.grpUser.Controls.Add(this.chkUserGroupExpires);
            this.grpUser.Controls.Add(this.dateTimeUserGroupExpires);
            this.grpUser.Controls.Add(this.chkForceUserToChangePassword);
            this.grpUser.Controls.Add(this.ssnPIN);
            this.grpUser.Controls.Add(this.lblPIN);
            this.grpUser.Controls.Add(this.txtEmail);
            this.grpUser.Controls.Add(this.lblEmail);
            this.grpUser.Controls.Add(this.txtShortName);
            this.grpUser.Controls.Add(this.lblShortName);
            this.grpUser.Controls.Add(this.txtConfirmPassword);
            this.grpUser.Controls.Add(this.lblConfirmPassword);
            this.grpUser.Controls.Add(this.txtPassword);
            this.grpUser.Controls.Add(this.lblPassword);
            this.grpUser.Controls.Add(this.txtExternalUserName);
            this.grpUser.Controls.Add(this.chkAllEmployees);
            this.grpUser.Controls.Add(this.chkAllBusinesses);
            this.grpUser.Controls.Add(this.cmdOpenExternalUser);
            this.grpUser.Controls.Add(this.lblExternalUserName);
            this.grpUser.Controls.Add(this.ctrlEmployees);
            this.grpUser.Controls.Add(this.lblRelatedEmployees);
            this.grpUser.Controls.Add(this.lblBusinesses);
            this.grpUser.Controls.Add(this.ctrlBusinesses);
            this.grpUser.Controls.Add(this.lblUserGroups);
            this.grpUser.Controls.Add(this.ctrlUserGroups);
            this.grpUser.Controls.Add(this.cboDefaultEmployee);
            this.grpUser.Controls.Add(this.lblDefaultEmployee);
            this.grpUser.Controls.Add(this.txtUserName);
            this.grpUser.Controls.Add(this.lblUserName);
            this.grpUser.Controls.Add(this.txtName);
            this.grpUser.Controls.Add(this.lblName);
            this.grpUser.Controls.Add(this.chkActive);
            this.grpUser.Location = new System.Drawing.Point(175, 24);
            this.grpUser.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.grpUser.Name = "grpUser";
            this.grpUser.Padding = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.grpUser.Size = new System.Drawing.Size(569, 438);
            this.grpUser.TabIndex = 2;
            this.grpUser.TabStop = false;
            this.grpUser.Text = "User";
            // 
            // chkSfmAssistant
            // 
            this.chkSfmAssistant.AutoSize = true;
            this.chkSfmAssistant.DockingControl = null;
            this.chkSfmAssistant.Location = new System.Drawing.Point(350, 414);
            this.chkSfmAssistant.MaximumSize = new System.Drawing.Size(150, 0);
            this.chkSfmAssistant.Name = "chkSfmAssistant";
            this.chkSfmAssistant.Size = new System.Drawing.Size(92, 17);
            this.chkSfmAssistant.TabIndex = 36;
            this.chkSfmAssistant.Text = "SFM assistant";
            this.chkSfmAssistant.Visible = false;
            this.chkSfmAssistant.CheckedChanged += new System.EventHandler(this.chkSfmAssistant_CheckedChanged);
            // 
            // chkSFMAdmin
            // 
            this.chkSFMAdmin.AutoSize = true;
            this.chkSFMAdmin.DockingControl = null;
            this.chkSFMAdmin.Location = new System.Drawing.Point(350, 391);
            this.chkSFMAdmin.MaximumSize = new System.Drawing.Size(150, 0);
            this.chkSFMAdmin.Name = "chkSFMAdmin";
            this.chkSFMAdmin.Size = new System.Drawing.Size(79, 17);
            this.chkSFMAdmin.TabIndex = 35;
            this.chkSFMAdmin.Text = "SFM admin";
            this.chkSFMAdmin.Visible = false;
            this.chkSFMAdmin.CheckedChanged += new System.EventHandler(this.chkSFMAdmin_CheckedChanged);
            // 
            // chkAnonymizedTimebook
            // 
            this.chkAnonymizedTimebook.AutoSize = true;
            this.chkAnonymizedTimebook.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkAnonymizedTimebook.DockingControl = null;
            this.chkAnonymizedTimebook.Location = new System.Drawing.Point(350, 340);
            this.chkAnonymizedTimebook.MaximumSize = new System.Drawing.Size(150, 0);
            this.chkAnonymizedTimebook.Name = "chkAnonymizedTimebook";
            this.chkAnonymizedTimebook.Size = new System.Drawing.Size(126, 30);
            this.chkAnonymizedTimebook.TabIndex = 34;
            this.chkAnonymizedTimebook.Text = "Anonymisert timebok \r\nved innlogging";
            this.chkAnonymizedTimebook.Visible = false;
            this.chkAnonymizedTimebook.CheckedChanged += new System.EventHandler(this.chkAnonymizedTimebook_CheckedChanged);
            // 
            // grpCopySettings
            // 
            this.grpCopySettings.Controls.Add(this.cboCopyUserSettings);
            this.grpCopySettings.Location = new System.Drawing.Point(353, 12);
            this.grpCopySettings.Name = "grpCopySettings";
            this.grpCopySettings.Size = new System.Drawing.Size(165, 55);
            this.grpCopySettings.TabIndex = 33;
            this.grpCopySettings.TabStop = false;
            this.grpCopySettings.Text = "Copy user settings from:";
            this.grpCopySettings.Visible = false;
            // 
            // cboCopyUserSettings
            // 
            this.errorProvider.SetAllowEmpty(this.cboCopyUserSettings, true);
            this.errorProvider.SetFieldType(this.cboCopyUserSettings, OPUS.UI.General.FieldType.General);
            this.cboCopyUserSettings.FormattingEnabled = true;
            this.cboCopyUserSettings.IntegralHeight = false;
            this.cboCopyUserSettings.Location = new System.Drawing.Point(6, 23);
            this.errorProvider.SetMaxSize(this.cboCopyUserSettings, 0);
            this.errorProvider.SetMinSize(this.cboCopyUserSettings, 0);
            this.cboCopyUserSettings.Name = "cboCopyUserSettings";
            this.cboCopyUserSettings.Size = new System.Drawing.Size(152, 21);
            this.cboCopyUserSettings.TabIndex = 1;
            // 
            // chkEprescriptionPrescriber
            // 
            this.chkEprescriptionPrescriber.AutoSize = true;
            this.chkEprescriptionPrescriber.DockingControl = null;
            this.chkEprescriptionPrescriber.Location = new System.Drawing.Point(350, 317);
            this.chkEprescriptionPrescriber.Name = "chkEprescriptionPrescriber";
            this.chkEprescriptionPrescriber.Size = new System.Drawing.Size(139, 17);
            this.chkEprescriptionPrescriber.TabIndex = 32;
            this.chkEprescriptionPrescriber.Text = "E-prescription prescriber";
            this.chkEprescriptionPrescriber.Visible = false;
            this.chkEprescriptionPrescriber.CheckedChanged += new System.EventHandler(this.chkEprescriptionPrescriber_CheckedChanged);
            // 
            // chkEprescriptionAssistant
            // 
            this.chkEprescriptionAssistant.AutoSize = true;
            this.chkEprescriptionAssistant.DockingControl = null;
            this.chkEprescriptionAssistant.Location = new System.Drawing.Point(154, 317);
            this.chkEprescriptionAssistant.Name = "chkEprescriptionAssistant";
            this.chkEprescriptionAssistant.Size = new System.Drawing.Size(134, 17);
            this.chkEprescriptionAssistant.TabIndex = 31;
            this.chkEprescriptionAssistant.Text = "E-prescription assistant";
            this.chkEprescriptionAssistant.Visible = false;
            this.chkEprescriptionAssistant.CheckedChanged += new System.EventHandler(this.chkEprescriptionAssistant_CheckedChanged);
            // 
            // chkUsePKIlogin
            // 
            this.chkUsePKIlogin.AutoSize = true;
            this.chkUsePKIlogin.DockingControl = null;
            this.chkUsePKIlogin.Location = new System.Drawing.Point(30, 391);
            this.chkUsePKIlogin.Name = "chkUsePKIlogin";
            this.chkUsePKIlogin.Size = new System.Drawing.Size(90, 17);
            this.chkUsePKIlogin.TabIndex = 30;
            this.chkUsePKIlogin.Text = "Use PKI login";
            this.chkUsePKIlogin.UseVisualStyleBackColor = true;
            this.chkUsePKIlogin.CheckedChanged += new System.EventHandler(this.chkUsePKIlogin_CheckedChanged);
            // 
            // chkUserGroupExpires
            // 
            this.chkUserGroupExpires.AutoSize = true;
            this.chkUserGroupExpires.DockingControl = null;
            this.chkUserGroupExpires.Location = new System.Drawing.Point(30, 414);
            this.chkUserGroupExpires.Name = "chkUserGroupExpires";
            this.chkUserGroupExpires.Size = new System.Drawing.Size(63, 17);
            this.chkUserGroupExpires.TabIndex = 29;
            this.chkUserGroupExpires.Text = "Expires:";
            this.chkUserGroupExpires.UseVisualStyleBackColor = true;
            this.chkUserGroupExpires.CheckedChanged += new System.EventHandler(this.chkUserGroupExpires_CheckedChanged);
            // 
            // dateTimeUserGroupExpires
            // 
            this.dateTimeUserGroupExpires.Location = new System.Drawing.Point(154, 414);
            this.dateTimeUserGroupExpires.Name = "dateTimeUserGroupExpires";
            this.dateTimeUserGroupExpires.Size = new System.Drawing.Size(181, 20);
            this.dateTimeUserGroupExpires.TabIndex = 28;
            this.dateTimeUserGroupExpires.TabStop = false;
            this.dateTimeUserGroupExpires.Value = new System.DateTime(2010, 5, 4, 8, 54, 41, 519);
            this.dateTimeUserGroupExpires.ValueChanged += new System.EventHandler(this.dateTimeUserGroupExpires_ValueChanged);
            // 
            // chkForceUserToChangePassword
            // 
            this.chkForceUserToChangePassword.AutoSize = true;
            this.chkForceUserToChangePassword.DockingControl = null;
            this.chkForceUserToChangePassword.Location = new System.Drawing.Point(30, 391);
            this.chkForceUserToChangePassword.Name = "chkForceUserToChangePassword";
            this.chkForceUserToChangePassword.Size = new System.Drawing.Size(256, 17);
            this.chkForceUserToChangePassword.TabIndex = 27;
            this.chkForceUserToChangePassword.Text = "Force the user to change password on next login";
            this.chkForceUserToChangePassword.CheckedChanged += new System.EventHandler(this.chkForceUserToChangePassword_CheckedChanged);
            // 
            // ssnPIN
            // 
            this.ssnPIN.DataMember = null;
            this.ssnPIN.DataSource = null;
            this.ssnPIN.DNumberChecked = false;
            this.ssnPIN.FHNumberChecked = false;
            this.ssnPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.ssnPIN.FontBold = false;
            this.ssnPIN.FormatCulture = SSNFormatCulture.GetFromBuild;
            this.ssnPIN.HNumberChecked = false;
            this.ssnPIN.Location = new System.Drawing.Point(154, 337);
            this.ssnPIN.Name = "ssnPIN";
            this.ssnPIN.SamordNumberChecked = false;
            this.ssnPIN.Size = new System.Drawing.Size(118, 20);
            this.ssnPIN.SSNControl = SSNControlType.SSN;
            this.ssnPIN.TabIndex = 20;
            this.ssnPIN.SSN_TextChanged += new System.EventHandler(this.ssnPIN_SSN_TextChanged);
            // 
            // lblPIN
            // 
            this.lblPIN.BorderColor = System.Drawing.Color.Black;
            this.lblPIN.BorderWidth = 1;
            this.lblPIN.Location = new System.Drawing.Point(30, 340);
            this.lblPIN.Name = "lblPIN";
            this.lblPIN.Size = new System.Drawing.Size(110, 16);
            this.lblPIN.TabIndex = 19;
            this.lblPIN.Text = "PIN:";
            this.toolTip.SetToolTip(this.lblPIN, "Personal identity number");
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.String);
            this.txtEmail.Location = new System.Drawing.Point(154, 360);
            this.txtEmail.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtEmail, 100);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.Name = "txtEmail";
            this.txtEmail.Size = new System.Drawing.Size(181, 20);
            this.txtEmail.TabIndex = 38;
            this.txtEmail.TextChanged += new System.EventHandler(this.txtEmail_TextChanged);
            // 
            // lblEmail
            // 
            this.lblEmail.BorderColor = System.Drawing.Color.Black;
            this.lblEmail.BorderWidth = 1;
            this.lblEmail.Location = new System.Drawing.Point(30, 363);
            this.lblEmail.Name = "lblEmail";
            this.lblEmail.Size = new System.Drawing.Size(110, 16);
            this.lblEmail.TabIndex = 37;
            this.lblEmail.Text = "E-mail:";
            // 
            // txtShortName
            // 
            this.errorProvider.SetAllowEmpty(this.txtShortName, false);
            this.errorProvider.SetFieldType(this.txtShortName, OPUS.UI.General.FieldType.String);
            this.txtShortName.Location = new System.Drawing.Point(154, 67);
            this.errorProvider.SetMaxSize(this.txtShortName, 6);
            this.errorProvider.SetMinSize(this.txtShortName, 0);
            this.txtShortName.Name = "txtShortName";
            this.txtShortName.Size = new System.Drawing.Size(181, 20);
            this.txtShortName.TabIndex = 7;
            this.txtShortName.TextChanged += new System.EventHandler(this.txtShortName_TextChanged);
            // 
            // lblShortName
            // 
            this.lblShortName.BorderColor = System.Drawing.Color.Black;
            this.lblShortName.BorderWidth = 1;
            this.lblShortName.Location = new System.Drawing.Point(30, 70);
            this.lblShortName.Name = "lblShortName";
            this.lblShortName.Size = new System.Drawing.Size(110, 16);
            this.lblShortName.TabIndex = 6;
            this.lblShortName.Text = "Short name:";
            // 
            // txtConfirmPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtConfirmPassword, false);
            this.errorProvider.SetFieldType(this.txtConfirmPassword, OPUS.UI.General.FieldType.String);
            this.txtConfirmPassword.Location = new System.Drawing.Point(154, 168);
            this.txtConfirmPassword.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtConfirmPassword, 50);
            this.errorProvider.SetMinSize(this.txtConfirmPassword, 0);
            this.txtConfirmPassword.Name = "txtConfirmPassword";
            this.txtConfirmPassword.Size = new System.Drawing.Size(181, 20);
            this.txtConfirmPassword.TabIndex = 15;
            this.txtConfirmPassword.UseSystemPasswordChar = true;
            this.txtConfirmPassword.TextChanged += new System.EventHandler(this.txtConfirmPassword_TextChanged);
            this.txtConfirmPassword.Leave += new System.EventHandler(this.txtConfirmPassword_Leave);
            // 
            // lblConfirmPassword
            // 
            this.lblConfirmPassword.BorderColor = System.Drawing.Color.Black;
            this.lblConfirmPassword.BorderWidth = 1;
            this.lblConfirmPassword.Location = new System.Drawing.Point(30, 171);
            this.lblConfirmPassword.Name = "lblConfirmPassword";
            this.lblConfirmPassword.Size = new System.Drawing.Size(100, 16);
            this.lblConfirmPassword.TabIndex = 14;
            this.lblConfirmPassword.Text = "Confirm Password:";
            // 
            // txtPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassword, false);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.String);
            this.txtPassword.Location = new System.Drawing.Point(154, 143);
            this.txtPassword.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtPassword, 50);
            this.errorProvider.SetMinSize(this.txtPassword, 0);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(181, 20);
            this.txtPassword.TabIndex = 13;
            this.txtPassword.UseSystemPasswordChar = true;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            this.txtPassword.Leave += new System.EventHandler(this.txtPassword_Leave);
            // 
            // lblPassword
            // 
            this.lblPassword.BorderColor = System.Drawing.Color.Black;
            this.lblPassword.BorderWidth = 1;
            this.lblPassword.Location = new System.Drawing.Point(30, 146);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(110, 16);
            this.lblPassword.TabIndex = 12;
            this.lblPassword.Text = "Password:";
            // 
            // txtExternalUserName
            // 
            this.errorProvider.SetAllowEmpty(this.txtExternalUserName, false);
            this.errorProvider.SetFieldType(this.txtExternalUserName, OPUS.UI.General.FieldType.String);
            this.txtExternalUserName.Location = new System.Drawing.Point(154, 17);
            this.errorProvider.SetMaxSize(this.txtExternalUserName, 60);
            this.errorProvider.SetMinSize(this.txtExternalUserName, 0);
            this.txtExternalUserName.Name = "txtExternalUserName";
            this.txtExternalUserName.ReadOnly = true;
            this.txtExternalUserName.Size = new System.Drawing.Size(152, 20);
            this.txtExternalUserName.TabIndex = 2;
            // 
            // lblExternalUserName
            // 
            this.lblExternalUserName.BorderColor = System.Drawing.Color.Black;
            this.lblExternalUserName.BorderWidth = 1;
            this.lblExternalUserName.Location = new System.Drawing.Point(30, 20);
            this.lblExternalUserName.Name = "lblExternalUserName";
            this.lblExternalUserName.Size = new System.Drawing.Size(110, 16);
            this.lblExternalUserName.TabIndex = 1;
            this.lblExternalUserName.Text = "External user name:";
            // 
            // lblUserName
            // 
            this.lblUserName.BorderColor = System.Drawing.Color.Black;
            this.lblUserName.BorderWidth = 1;
            this.lblUserName.Location = new System.Drawing.Point(30, 45);
            this.lblUserName.Name = "lblUserName";
            this.lblUserName.Size = new System.Drawing.Size(110, 16);
            this.lblUserName.TabIndex = 4;
            this.lblUserName.Text = "User name:";
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, false);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.String);
            this.txtName.Location = new System.Drawing.Point(154, 92);
            this.errorProvider.SetMaxSize(this.txtName, 60);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(181, 20);
            this.txtName.TabIndex = 9;
            this.txtName.TextChanged += new System.EventHandler(this.txtName_TextChanged);
            // 
            // lblName
            // 
            this.lblName.BorderColor = System.Drawing.Color.Black;
            this.lblName.BorderWidth = 1;
            this.lblName.Location = new System.Drawing.Point(30, 95);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(110, 16);
            this.lblName.TabIndex = 8;
            this.lblName.Text = "Name:";
            // 
            // txtUserID
            // 
            this.errorProvider.SetAllowEmpty(this.txtUserID, true);
            this.errorProvider.SetFieldType(this.txtUserID, OPUS.UI.General.FieldType.String);
            this.txtUserID.Location = new System.Drawing.Point(329, 20);
            this.errorProvider.SetMaxSize(this.txtUserID, 50);
            this.errorProvider.SetMinSize(this.txtUserID, 0);
            this.txtUserID.Name = "txtUserID";
            this.txtUserID.ReadOnly = true;
            this.txtUserID.Size = new System.Drawing.Size(50, 20);
            this.txtUserID.TabIndex = 0;
            this.txtUserID.TabStop = false;
            this.txtUserID.Text = "<UserID>";
            // 
            // cmdRestoreDefaultUserGroups
            // 
            this.cmdRestoreDefaultUserGroups.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdRestoreDefaultUserGroups.BackColor = System.Drawing.Color.Transparent;
            this.cmdRestoreDefaultUserGroups.DockingControl = null;
            this.cmdRestoreDefaultUserGroups.Location = new System.Drawing.Point(46, 476);
            this.cmdRestoreDefaultUserGroups.Name = "cmdRestoreDefaultUserGroups";
            this.cmdRestoreDefaultUserGroups.Size = new System.Drawing.Size(152, 32);
            this.cmdRestoreDefaultUserGroups.TabIndex = 4;
            this.cmdRestoreDefaultUserGroups.Text = "Restore default usergroups";
            this.cmdRestoreDefaultUserGroups.UseVisualStyleBackColor = false;
            this.cmdRestoreDefaultUserGroups.Click += new System.EventHandler(this.cmdRestoreDefaultUserGroups_Click);
            // 
            // cmdSettings
            // 
            this.cmdSettings.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSettings.BackColor = System.Drawing.Color.Transparent;
            this.cmdSettings.DockingControl = null;
            this.cmdSettings.Image = global::OPUS.UI.Main.Properties.Resources.Settings;
            this.cmdSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSettings.Location = new System.Drawing.Point(8, 476);
            this.cmdSettings.Name = "cmdSettings";
            this.cmdSettings.Size = new System.Drawing.Size(32, 32);
            this.cmdSettings.TabIndex = 3;
            this.cmdSettings.UseVisualStyleBackColor = false;
            this.cmdSettings.Click += new System.EventHandler(this.cmdSettings_Click);
            // 
            // chkHideInactive
            // 
            this.chkHideInactive.DockingControl = null;
            this.chkHideInactive.Location = new System.Drawing.Point(8, 423);
            this.chkHideInactive.Name = "chkHideInactive";
            this.chkHideInactive.Size = new System.Drawing.Size(152, 45);
            this.chkHideInactive.TabIndex = 19;
            this.chkHideInactive.Text = "Hide inactive users";
            this.chkHideInactive.CheckedChanged += new System.EventHandler(this.chkHideInactive_CheckedChanged);
            // 
            // grpSearch
            // 
            this.grpSearch.Controls.Add(this.btnSearch);
            this.grpSearch.Controls.Add(this.btnClear);
            this.grpSearch.Controls.Add(this.txtSearchFirstLastName);
            this.grpSearch.Controls.Add(this.lblSearchFirstLastname);
            this.grpSearch.Location = new System.Drawing.Point(8, 296);
            this.grpSearch.Name = "grpSearch";
            this.grpSearch.Size = new System.Drawing.Size(152, 91);
            this.grpSearch.TabIndex = 30;
            this.grpSearch.TabStop = false;
            this.grpSearch.Text = "Search/filter";
            this.grpSearch.Visible = false;
            // 
            // btnSearch
            // 
            this.btnSearch.DockingControl = null;
            this.btnSearch.Location = new System.Drawing.Point(96, 64);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(50, 20);
            this.btnSearch.TabIndex = 3;
            this.btnSearch.Text = "Search";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click_1);
            // 
            // btnClear
            // 
            this.btnClear.DockingControl = null;
            this.btnClear.Location = new System.Drawing.Point(43, 64);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(50, 20);
            this.btnClear.TabIndex = 2;
            this.btnClear.Text = "Clear";
            this.btnClear.UseVisualStyleBackColor = true;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // txtSearchFirstLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtSearchFirstLastName, true);
            this.errorProvider.SetFieldType(this.txtSearchFirstLastName, OPUS.UI.General.FieldType.General);
            this.txtSearchFirstLastName.Location = new System.Drawing.Point(7, 38);
            this.errorProvider.SetMaxSize(this.txtSearchFirstLastName, 0);
            this.errorProvider.SetMinSize(this.txtSearchFirstLastName, 0);
            this.txtSearchFirstLastName.Name = "txtSearchFirstLastName";
            this.txtSearchFirstLastName.Size = new System.Drawing.Size(139, 20);
            this.txtSearchFirstLastName.TabIndex = 1;
            this.txtSearchFirstLastName.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtSearchFirstLastName_KeyDown);
            // 
            // lblSearchFirstLastname
            // 
            this.lblSearchFirstLastname.AutoSize = true;
            this.lblSearchFirstLastname.BorderColor = System.Drawing.Color.Black;
            this.lblSearchFirstLastname.BorderWidth = 1;
            this.lblSearchFirstLastname.Location = new System.Drawing.Point(4, 21);
            this.lblSearchFirstLastname.Name = "lblSearchFirstLastname";
            this.lblSearchFirstLastname.Size = new System.Drawing.Size(145, 13);
            this.lblSearchFirstLastname.TabIndex = 0;
            this.lblSearchFirstLastname.Text = "User name/part of user name";
            // 
            // frmUser
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(759, 520);
            this.Controls.Add(this.txtUserID);
            this.Controls.Add(this.grpSearch);
            this.Controls.Add(this.chkHideInactive);
            this.Controls.Add(this.cmdSettings);
            this.Controls.Add(this.cmdRestoreDefaultUserGroups);
            this.Controls.Add(this.cmdUndo);
            this.Controls.Add(this.grpUser);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.lblUsers);
            this.Controls.Add(this.lstUsers);
            this.Controls.Add(this.cmdNew);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmUser";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "User Manager";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmUser_FormClosing);
            this.Load += new System.EventHandler(this.frmUser_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmUser_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpUser.ResumeLayout(false);
            this.grpUser.PerformLayout();
            this.grpCopySettings.ResumeLayout(false);
            this.grpSearch.ResumeLayout(false);
            this.grpSearch.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
