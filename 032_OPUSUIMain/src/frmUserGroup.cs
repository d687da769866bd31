/*
 * Lets a user browse, create, edit, delete and restore user groups and their user memberships
 * through the main web service. PreInitialize fetches a UserGroupDS and a UserDS. PostInitialize
 * fills the list box, binds the text boxes, checkbox and date picker to the UserGroup table, and
 * takes a BindingManagerBase whose Position marks the group being edited. A list selection moves
 * that manager through FindPosition, and CurrentChanged and SetControls then load the group's
 * linked users into ctrlUsers. The shared _updatingData flag mutes change handlers while code
 * moves bindings or refills the list. Save and Delete send GetChanges() to SaveUserGroup, merge
 * the result and accept it, while expired groups carry a "*" name prefix that Save and Delete
 * strip first.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using System.ServiceModel;
using static OPUS.DataAccess.DBManager;
using OPUS.UI.Main.Helper;
using System.Xml.Linq;
using OPUS.BusinessLogic.Controllers;
using System.Linq;
using System.ComponentModel;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;

namespace OPUS.UI.Main
{
    public partial class frmUserGroup : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Restores the default groups only after pending edits are settled. It confirms with the
        /// user, then either asks the service to insert the defaults for the running build or
        /// uploads groups and permissions read from a file the user picks. Either way the form ends
        /// by reloading its data.
        /// </summary>
        private void cmdRestoreDefaultUserGroups_Click(object sender, EventArgs e)
        {
            // OkToLeave may prompt the user and then save or undo. If the user cancels, or the
            // save fails, nothing else happens here.
            if (OkToLeave())
            {
                DialogResult result = UserMessage.ShowWarningQuestion(this, _resRestoreDefaultUserGroups);
                // Repaints the area the message box covered before the slower service work starts.
                this.Refresh();
                if (result == DialogResult.Yes)
                {
                    // Saves the cursor so that the finally block can put it back after the wait
                    // cursor, whichever way the try block ends.
                    System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                    try
                    {
                        OpusGlobal opusGlobal = OpusGlobal.Instance();

                        // Answering No sends only the build number, so the service supplies the
                        // groups. Answering Yes imports them from a file instead.
                        if (UserMessage.ShowQuestion(OPUS.UI.Main.Properties.Resources.UpdateGroupsFromExternSupply) == DialogResult.No)
                        {
                            opusGlobal.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.rpUserGroup, opusGlobal.App.Build, eSpecialFunctionUpdateOption.Insert);
                        }
                        else
                        {
                            // If the file dialog is cancelled, nothing is sent, but Reload below
                            // still runs.
                            OpenFileDialog openFileDialog = new OpenFileDialog();
                            if (openFileDialog.ShowDialog() == DialogResult.OK)
                            {
                                DataSet p = new DataSet();
                                // Both tables are read from the same chosen file into the one
                                // DataSet p, each under its own name. The lines below rely on that
                                // when they index p.Tables["Permission"].
                                DBFunctions.FillAccessTable(p, openFileDialog.FileName, "UserGroup", true);
                                DBFunctions.FillAccessTable(p, openFileDialog.FileName, "Permission", true);

                                DataTable PredataTable = p.Tables["Permission"];
                                // Select returns a separate array of the permission rows whose
                                // PermissionEntity_ID equals the integer value of
                                // Entity.AdministrativeActions1. Those rows are taken out before
                                // the DataSet is uploaded, so the upload holds no permissions for
                                // that entity.
                                DataRow[] Prerows = PredataTable.Select("PermissionEntity_ID=" + (int)Entity.AdministrativeActions1);
                                // The loop walks the array rather than the Rows collection.
                                // Removing from a collection while a foreach enumerates it would
                                // throw, and Rows.Remove takes each row out of the table instead
                                // of marking it deleted.
                                for (int n = 0; n < Prerows.Length; n++)
                                {
                                    DataRow rw = Prerows[n];
                                    p.Tables["Permission"].Rows.Remove(rw);
                                }
                                // This overload sends the whole edited DataSet, while the one
                                // above sends only the build.
                                opusGlobal.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.rpUserGroup, p, eSpecialFunctionUpdateOption.Insert);
                            }
                        }
                        // Reload fetches both datasets again and reruns the Load handler, so the
                        // list shows the inserted groups.
                        Reload();
                    }
                    catch (Exception exc)
                    {
                        // Errors from the service or the file read are traced and then passed to
                        // HandleError. The cursor is still restored.
                        Trace.WriteLine("Exception: " + exc.Message);
                        this.HandleError(exc);
                    }
                    finally
                    {
                        System.Windows.Forms.Cursor.Current = oldCursor;
                    }
                }
            }
        }

        /// <summary>
        /// The working copy of the UserGroup rows and their lnkUserUserGroup links. The list, the
        /// bindings, ctrlUsers and every save read from this one object, and PreInitialize replaces
        /// it as a whole.
        /// </summary>
        UserGroupDS _dsUserGroup;
        /// <summary>
        /// All users, used as the parent list for ctrlUsers so that link rows can be shown by
        /// FullName.
        /// </summary>
        UserDS _userDS;
        /// <summary>
        /// The currency manager for _dsUserGroup's UserGroup table, taken from the form's
        /// BindingContext. Its Position decides which row the bound controls show, and -1 means no
        /// row. RebindDataSet replaces it.
        /// </summary>
        BindingManagerBase _bindingManager;
        /// <summary>
        /// Re-entrancy guard. While it is true, the TextChanged handlers, SelectedIndexChanged,
        /// CurrentChanged and SetModified(true) do nothing. Most methods save the old value and
        /// restore it in finally, but SetDefaults and Save force it to false when they end.
        /// </summary>
        bool _updatingData;
        /// <summary>
        /// Set from the constructor argument before SetPermissions reads it. When it is false,
        /// cmdPermissions is registered against a different entity and permission.
        /// </summary>
        bool _activatePermissioBtn;

        /// <summary>
        /// Translated message texts. They stay empty until Translate fills them, which the
        /// constructor does right after InitializeComponent.
        /// </summary>
        string _resNone = "";
        /// <summary>
        /// The caption given to each new row by AddDataRow. ValidateFields refuses to save while
        /// the name still equals it.
        /// </summary>
        string _resNew = "";
        string _resDeleteUserGroup = "";
        string _resNotValidUserGroupName = "";
        string _resNotValidEmptyUserGroupName = "";
        string _resNotUniqueUserGroupName = "";
        string _resCreateFailed = "";
        string _resSaveFailed = "";
        string _resDeleteFailed = "";
        string _resUndoFailed = "";
        /// <summary>
        /// Filled by Translate with each literal backslash-n pair turned into a real line break,
        /// for the save-or-discard prompt in OkToLeave.
        /// </summary>
        string _resSaveChangesQuestion = "";

        /// <summary>
        /// The restore button's caption with "?" added, shown as the confirmation question before
        /// the restore runs.
        /// </summary>
        string _resRestoreDefaultUserGroups = "";

        /// <summary>
        /// The order matters. Controls must exist before Translate sets their texts, the flag must
        /// be stored before SetPermissions reads it, and PreInitialize fetches the datasets so that
        /// the Load handler has data to bind.
        /// </summary>
        public frmUserGroup(bool activatePermissionBtn)
        {
            InitializeComponent();
            this.Translate();
            _activatePermissioBtn = activatePermissionBtn;
            SetPermissions();
            this.PreInitialize();
        }

        /// <summary>
        /// Clears the form, binds it to the current datasets and resets the buttons. It then
        /// selects the first group in the list that the active user belongs to, or the first group
        /// when the user belongs to none. Reload also calls this handler directly.
        /// </summary>
        private void frmUserGroup_Load(object sender, EventArgs e)
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // Empties the bound fields and ctrlUsers, which matters when Reload runs this
                // handler against a fresh dataset.
                Clear();
                // PostInitialize runs its steps with _updatingData raised, so rebinding marks
                // nothing as modified.
                this.PostInitialize();
                this.SetModified(false);
                this.SetDeleteEnabled(true);
                this.SetDefaults();

                // An empty list leads to SetButtonsNewOnly(true), which disables the group box so
                // that only New is useful.
                if (lstUserGroups.Items.Count != 0)
                {
                    int userId = opusGlobal.ActiveUser.UserID;
                    // FindUser returns the smallest list index among the groups the user is linked
                    // to. For example, links to groups at indexes 4 and 1 give 1.
                    int position = this.FindUser(userId);
                    if (position != -1)
                    {
                        // Setting -1 first makes SelectedIndexChanged fire even when the target
                        // equals the current index, such as 0 after a Reload. That moves the
                        // binding manager to the right row.
                        lstUserGroups.SelectedIndex = -1;
                        lstUserGroups.SelectedIndex = position;
                    }
                    else
                    {
                        lstUserGroups.SelectedIndex = -1;
                        lstUserGroups.SelectedIndex = 0;
                    }

                    this.SetButtonsNewOnly(false);
                }
                else
                {
                    this.SetButtonsNewOnly(true);
                }

                // Moving focus into the group box also runs grpUserGroup_Enter, which turns Delete
                // off.
                grpUserGroup.Select();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
            }
            // Sits after the finally block, so it runs even when the try block failed. With
            // nothing selected it moves the binding manager to -1.
            this.lstUserGroup_SelectedIndexChanged(sender, e);
        }

        /// <summary>
        /// Closing is cancelled when OkToLeave returns false, which happens when the user picks
        /// Cancel at the save prompt or the save fails.
        /// </summary>
        private void frmUserGroup_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            if (!this.OkToLeave())
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// With no groups, focus goes to New. Otherwise it goes to the list, so keyboard navigation
        /// starts there.
        /// </summary>
        private void frmUserGroup_Activated(object sender, EventArgs e)
        {
            if (lstUserGroups.Items.Count == 0)
            {
                cmdNew.Focus();
            }
            else
            {
                lstUserGroups.Focus();
            }
        }

        /// <summary>
        /// Fetches fresh datasets and reruns the Load handler. Any edits still pending in the old
        /// dataset are lost, so callers settle them first, as the restore path does through
        /// OkToLeave.
        /// </summary>
        private void Reload()
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            try
            {
                this.PreInitialize();
                this.frmUserGroup_Load(this, EventArgs.Empty);
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
            }
        }

        private void Clear()
        {
            this.txtUserGroupGUID.Clear();
            this.txtUserGroupName.Clear();
            this.txtDescription.Clear();
            this.ctrlUsers.Clear();
        }

        /// <summary>
        /// Replaces both datasets with new objects from the service. The controls stay bound to the
        /// old objects until PostInitialize rebinds them, so the two calls belong together.
        /// </summary>
        private void PreInitialize()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            _dsUserGroup = opusGlobal.MainWebService.GetUserGroupList();
            _userDS = (UserDS)opusGlobal.MainWebService.GetUserList(false);
        }

        /// <summary>
        /// Adds a "*" in front of the name of every group that expires on or before today, unless
        /// the name already starts with one. The name is written into the row itself. For example,
        /// "Sales" with yesterday's ExpiryDate becomes "*Sales", and a second run leaves "*Sales"
        /// as it is.
        /// </summary>
        private void MarkExpiredUserGroups()
        {
            DataTable dt = _dsUserGroup.Tables["UserGroup"];
            foreach (DataRow row in dt.Rows)
            {
                if ((bool)row["Expires"] && row["ExpiryDate"] != DBNull.Value)
                {
                    DateTime expireDate = (DateTime)row["ExpiryDate"];
                    String name = row["UserGroupName"].ToString();
                    // Comparing .Date drops the time of day, so a group that expires today already
                    // counts as expired. Substring(0, 1) needs a name of at least one character.
                    if (expireDate.Date <= DateTime.Now.Date &&
                        name.Substring(0, 1) != "*")
                    {
                        row["UserGroupName"] = "*" + row["UserGroupName"].ToString();
                    }
                }
            }
        }

        /// <summary>
        /// Reverses MarkExpiredUserGroups under the same expiry test. A "*" in front of a group
        /// that has not expired is left alone.
        /// </summary>
        private void UnMarkExpiredUserGroups()
        {
            DataTable dt = _dsUserGroup.Tables["UserGroup"];
            foreach (DataRow row in dt.Rows)
            {
                if ((bool)row["Expires"] && row["ExpiryDate"] != DBNull.Value)
                {
                    DateTime expireDate = (DateTime)row["ExpiryDate"];
                    String name = row["UserGroupName"].ToString();
                    if (expireDate.Date <= DateTime.Now.Date &&
                        name.Substring(0, 1) == "*")
                    {
                        // Drops exactly one character, so "*Sales" becomes "Sales".
                        name = name.Remove(0, 1);
                        row["UserGroupName"] = name;
                    }
                }
            }
        }

        /// <summary>
        /// Builds the list, binds the controls, formats the picker and then creates the binding
        /// manager, all with _updatingData raised. Exceptions here are only traced and are not
        /// shown to the user.
        /// </summary>
        private void PostInitialize()
        {
            bool oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                this.FillUserGroupList();
                this.SetDataBoundControls();
                this.InitializeDateTimePickerExpiry();
                this.RebindDataSet();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
            finally
            {
                _updatingData = oldUpdatingData;
            }
        }

        private void InitializeDateTimePickerExpiry()
        {
            dateTimeUserGroupExpires.Format = DateTimePickerFormat.Short;
        }

        /// <summary>
        /// Hides the GUID box and enables the picker according to the checkbox. It leaves
        /// _updatingData false whatever its value was before.
        /// </summary>
        private void SetDefaults()
        {
            try
            {
                _updatingData = true;

                this.txtUserGroupGUID.Visible = false;
                this.dateTimeUserGroupExpires.Enabled = this.chkUserGroupExpires.Checked;

            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = false;
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// The new row exists only in the local dataset, so Permissions is disabled until a save or
        /// an undo enables it again.
        /// </summary>
        private void cmdNew_Click(object sender, EventArgs e)
        {
            this.New();
            cmdPermissions.Enabled = false;
        }

        /// <summary>
        /// After a successful save, reselects the saved group by its GUID and runs the selection
        /// handler again. This reloads the bound row and its users.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            if (this.Save())
            {
                cmdPermissions.Enabled = true;
                // The GUID is read before the list is rebuilt because the list is sorted by name,
                // so the index can change. For example, renaming "Zeta" to "Alpha" moves the group
                // to index 0.
                Guid userGroupGUID = ((UserGroupDS.UserGroupRow)((DataRowView)_bindingManager.Current).Row).UserGroupGUID;
                this.FillUserGroupList();
                lstUserGroups.SelectedIndex = this.FindIndex(userGroupGUID);
                this.lstUserGroup_SelectedIndexChanged(sender, e);
            }
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            this.Delete();
        }

        /// <summary>
        /// Adds a row named with _resNew, rebuilds the list and moves the binding manager to the
        /// new row. It then loads the row's users and marks the form modified, which enables Save
        /// and Undo and locks the list and New until the edit is settled.
        /// </summary>
        private void New()
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            try
            {
                // A null result means the row could not be added, and the user sees the
                // create-failed message.
                DataRow dataRow = this.AddDataRow();
                if (dataRow != null)
                {
                    Guid userGroupGUID = (Guid)dataRow["UserGroupGUID"];
                    this.FillUserGroupList();
                    // FindPosition searches the binding manager's positions rather than the list,
                    // because the binding manager is what drives the bound controls.
                    int position = this.FindPosition(userGroupGUID);
                    if (position != -1)
                    {
                        // The position is moved with the guard raised so that the CurrentChanged
                        // event does nothing. The direct CurrentChanged call below then does the
                        // work once, after the guard is lowered.
                        _updatingData = true;
                        _bindingManager.Position = position;
                        _updatingData = false;
                        this.CurrentChanged();
                        DataRow fullRow = ((DataRowView)_bindingManager.Current).Row;
                        this.txtUserGroupName.Enabled = true;
                        this.txtUserGroupName.Focus();
                        this.SetButtonsNewOnly(false);
                        this.SetDeleteEnabled(true);
                        // This call takes effect because _updatingData is false again and the
                        // manager has a current row.
                        this.SetModified(true);
                    }
                    else
                    {
                        this.txtUserGroupName.Text = "";
                        this.HandleError(new Exception(_resCreateFailed));
                    }
                }
                else
                {
                    this.txtUserGroupName.Text = "";
                    this.HandleError(new Exception(_resCreateFailed));
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc, _resCreateFailed);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
            }
        }

        /// <summary>
        /// Adds a row through the typed table's AddUserGroupRow, passing only the name. Any
        /// exception is traced and turned into a null return for New to handle.
        /// </summary>
        private DataRow AddDataRow()
        {
            UserGroupDS.UserGroupRow newRow = null;
            try
            {
                newRow = _dsUserGroup.UserGroup.AddUserGroupRow(_resNew);
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                newRow = null;
            }
            return newRow;
        }

        /// <summary>
        /// Removes the bindings of the five bound controls, but not ctrlUsers, while the guard is
        /// raised. FindPosition uses this so that stepping through rows does not push each row into
        /// the controls.
        /// </summary>
        private void ClearDataBindings()
        {
            bool oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                this.txtUserGroupGUID.DataBindings.Clear();
                this.txtUserGroupName.DataBindings.Clear();
                this.txtDescription.DataBindings.Clear();
                this.dateTimeUserGroupExpires.DataBindings.Clear();
                this.chkUserGroupExpires.DataBindings.Clear();
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = oldUpdatingData;
            }
        }

        /// <summary>
        /// Sets up ctrlUsers with the users as parent rows and lnkUserUserGroup as the link table,
        /// then binds each control to the "UserGroup.Column" paths. Because each binding names the
        /// DataSet plus a "UserGroup." path, the controls share the currency manager that
        /// RebindDataSet takes from BindingContext[_dsUserGroup, "UserGroup"].
        /// </summary>
        private void SetDataBoundControls()
        {
            try
            {
                if (_dsUserGroup != null)
                {
                    // Parent rows are users keyed by UserID and shown by FullName. Link rows join
                    // User_ID to UserGroup_GUID. SetControls later picks the group by setting
                    // ForeignBaseValue.
                    this.ctrlUsers.ParentDataTable = this._userDS.Tables["User"];
                    this.ctrlUsers.ParentValueColumn = "UserID";
                    this.ctrlUsers.ParentDisplayColumn = "FullName";
                    this.ctrlUsers.ParentSortColumn = "FullName";
                    this.ctrlUsers.ForeignDataTable = _dsUserGroup.lnkUserUserGroup;
                    this.ctrlUsers.ForeignValueColumn = "User_ID";
                    this.ctrlUsers.ForeignBaseColumn = "UserGroup_GUID";

                    // Each binding is cleared before it is added again, because WinForms throws
                    // when two bindings target the same property of one control.
                    this.txtUserGroupGUID.DataBindings.Clear();
                    this.txtUserGroupGUID.DataBindings.Add("Text", _dsUserGroup, "UserGroup.UserGroupGUID");

                    this.txtUserGroupName.DataBindings.Clear();
                    this.txtUserGroupName.DataBindings.Add("Text", _dsUserGroup, "UserGroup.UserGroupName");

                    this.txtDescription.DataBindings.Clear();
                    this.txtDescription.DataBindings.Add("Text", _dsUserGroup, "UserGroup.Description");

                    this.chkUserGroupExpires.DataBindings.Clear();
                    // OnPropertyChanged writes each tick straight into the row's Expires column
                    // instead of waiting for validation.
                    this.chkUserGroupExpires.DataBindings.Add("Checked", _dsUserGroup, "UserGroup.Expires", false, DataSourceUpdateMode.OnPropertyChanged, 0);

                    this.dateTimeUserGroupExpires.DataBindings.Clear();
                    // The picker's Value is bound to ExpiryDate with formatting enabled and
                    // OnPropertyChanged. Each date change is written into the current row right
                    // away.
                    this.dateTimeUserGroupExpires.DataBindings.Add("Value", _dsUserGroup, "UserGroup.ExpiryDate", true, DataSourceUpdateMode.OnPropertyChanged);
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Checks the name typed in the box in this order: not empty, not the placeholder for new
        /// rows, not used by another row, and a date present when expiry is ticked. The first
        /// failure sets an errorProvider message and returns false. Only a full pass clears both
        /// messages. With no current row it returns false without checking.
        /// </summary>
        private bool ValidateFields()
        {
            bool isValid = false;
            string userGroupName = this.txtUserGroupName.Text;

            if (_bindingManager != null && _bindingManager.Count != 0 && _bindingManager.Position != -1)
            {
                UserGroupDS.UserGroupRow currentRow = (UserGroupDS.UserGroupRow)((DataRowView)_bindingManager.Current).Row;
                UserGroupDS.UserGroupDataTable dataTable = _dsUserGroup.UserGroup;
                // Single quotes are doubled for the DataTable.Select expression, so O'Brien
                // becomes 'O''Brien'. DataTable comparisons ignore case by default, so "Sales"
                // clashes with an existing "sales".
                string filter = string.Format("UserGroupName = '{0}'", userGroupName.Replace("'", "''"));
                UserGroupDS.UserGroupRow[] dataRows = (UserGroupDS.UserGroupRow[])dataTable.Select(filter);
                UserGroupDS.UserGroupRow foundRow = null;
                // Keeps the last matching row whose GUID differs from the current row's. The row
                // being edited never counts as its own duplicate.
                foreach (UserGroupDS.UserGroupRow row in dataRows)
                {
                    if (row.UserGroupGUID != currentRow.UserGroupGUID)
                    {
                        foundRow = row;
                    }
                }
                if (userGroupName == "")
                {
                    this.errorProvider.SetError(this.txtUserGroupName, _resNotValidEmptyUserGroupName);
                    isValid = false;
                }
                else
                {
                    if (userGroupName == _resNew)
                    {
                        this.errorProvider.SetError(this.txtUserGroupName, string.Format(_resNotValidUserGroupName, userGroupName));
                        isValid = false;
                    }
                    else
                    {
                        if (foundRow != null && foundRow.UserGroupGUID != currentRow.UserGroupGUID)
                        {
                            this.errorProvider.SetError(this.txtUserGroupName, string.Format(_resNotUniqueUserGroupName, userGroupName));
                            isValid = false;
                        }
                        else
                        {
                            // Fails when the checkbox is ticked and the picker's Value is null, or
                            // when its text form trims to nothing.
                            if ((chkUserGroupExpires.Checked && dateTimeUserGroupExpires.Value == null) ||
                                (chkUserGroupExpires.Checked && dateTimeUserGroupExpires.Value.ToString().Trim().Length == 0))
                            {
                                // The expiry error is shown twice, as an icon beside the picker
                                // and as a message box.
                                errorProvider.SetError(dateTimeUserGroupExpires, Properties.Resources.frmUserGroup_CheckedExpiryDateInfo);
                                UserMessage.ShowError(Properties.Resources.frmUserGroup_CheckedExpiryDateInfo);
                                isValid = false;
                            }
                            else
                            {
                                this.errorProvider.SetError(this.txtUserGroupName, "");
                                this.errorProvider.SetError(this.dateTimeUserGroupExpires, "");
                                isValid = true;
                            }
                        }
                    }
                }
            }
            else
            {
                isValid = false;
            }

            return isValid;
        }

        /// <summary>
        /// Drops the old manager and takes the one that BindingContext keeps for (_dsUserGroup,
        /// "UserGroup"). It then routes that manager's CurrentChanged event to this form.
        /// </summary>
        private void RebindDataSet()
        {
            try
            {
                if (_bindingManager != null)
                {
                    _bindingManager = null;
                    System.GC.Collect();
                }

                if (_dsUserGroup != null)
                {
                    // After Reload, _dsUserGroup is a new object, so this returns a different
                    // manager than before. That is why the event handler is attached again here.
                    _bindingManager = this.BindingContext[_dsUserGroup, "UserGroup"];
                    _bindingManager.CurrentChanged += new EventHandler(this.CurrentChanged);
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Points ctrlUsers at the current group's GUID and reloads its users. If the GUID is
        /// DBNull, it clears ctrlUsers. Runs with the guard raised so that no change handler
        /// reacts.
        /// </summary>
        private void SetControls()
        {
            bool oldUpdatingData = _updatingData;
            _updatingData = true;

            try
            {
                if (_bindingManager != null &&
                    _bindingManager.Position != -1)
                {
                    DataRowView rowView = (DataRowView)_bindingManager.Current;
                    UserGroupDS.UserGroupRow currentRow = (UserGroupDS.UserGroupRow)rowView.Row;
                    if (rowView["UserGroupGUID"] != DBNull.Value)
                    {
                        Guid userGroupGuid = (Guid)rowView["UserGroupGUID"];
                        this.ctrlUsers.ForeignBaseValue = userGroupGuid;
                        this.ctrlUsers.LoadValues();
                    }
                    else
                    {
                        this.ctrlUsers.Clear();
                    }
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = oldUpdatingData;
            }
        }

        /// <summary>
        /// Stars expired names, then rebuilds the list from the UserGroup rows sorted by name. Each
        /// item is a CboItemOpus holding the GUID and the display name, so list indexes do not
        /// follow binding-manager positions.
        /// </summary>
        private void FillUserGroupList()
        {
            MarkExpiredUserGroups();
            string filter = "";

            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            bool oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                // DataSource is set to null before Items.Clear, because WinForms does not allow
                // Items to change while a DataSource is set.
                lstUserGroups.DataSource = null;
                lstUserGroups.Items.Clear();

                DataTable dataTable = _dsUserGroup.Tables["UserGroup"];
                string sort = "UserGroupName ASC";
                // An empty filter selects every current row. DataTable.Select skips rows marked
                // Deleted, so deleted groups drop out of the list.
                DataRow[] dataRows = dataTable.Select(filter, sort);
                List<CboItemOpus> itemList = new List<CboItemOpus>();

                foreach (DataRow row in dataRows)
                {
                    Guid userGroupGUID = (Guid)row["UserGroupGUID"];
                    // A DBNull name would fail this cast. HandleError would then run, and the list
                    // would stay empty.
                    string userGroupName = (string)row["UserGroupName"];
                    CboItemOpus itemItem = new CboItemOpus(userGroupGUID, userGroupName);
                    itemList.Add(itemItem);
                }

                // ValueMember "GUID" makes SelectedValue a Guid, which
                // lstUserGroup_SelectedIndexChanged casts directly.
                this.lstUserGroups.DataSource = itemList;
                this.lstUserGroups.DisplayMember = "DisplayedName";
                this.lstUserGroups.ValueMember = "GUID";
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = oldUpdatingData;
            }
        }

        /// <summary>
        /// Adapts the binding manager's event to the method below that takes no arguments.
        /// </summary>
        private void CurrentChanged(object sender, EventArgs e)
        {
            this.CurrentChanged();
        }

        /// <summary>
        /// Does nothing while guarded. With a current row it loads that row's users into ctrlUsers
        /// and clears the modified state. With no row it empties the fields and leaves only New
        /// usable. The guard's old value is restored at the end.
        /// </summary>
        private void CurrentChanged()
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            bool oldUpdatingData = _updatingData;
            try
            {
                if (!_updatingData)
                {
                    if (_bindingManager != null &&
                        _bindingManager.Position != -1)
                    {
                        _updatingData = true;
                        this.SetControls();
                        this.SetModified(false);

                    }
                    else
                    {
                        this.Clear();
                        this.SetButtonsNewOnly(true);
                    }
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = oldUpdatingData;
            }
        }

        /// <summary>
        /// Finds a GUID by stepping the binding manager through every position, with the bindings
        /// detached so the controls stay still. The manager ends on the row it found, or on the
        /// last row when there is no match. For example, with three rows and the GUID at position
        /// 1, positions 0 and 1 are visited and 1 is returned.
        /// </summary>
        private int FindPosition(Guid userGroupGUID)
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
            bool oldUpdatingData = _updatingData;
            _updatingData = true;

            int index = -1;
            this.SuspendLayout();
            this.ClearDataBindings();

            try
            {
                // An empty manager leaves index at -1, so the method returns -1 without scanning.
                if (_bindingManager.Count != 0)
                {
                    bool foundIt = false;
                    for (index = 0; index < _bindingManager.Count; index++)
                    {
                        _bindingManager.Position = index;
                        if ((Guid)((DataRowView)_bindingManager.Current).Row["UserGroupGUID"] == userGroupGUID)
                        {
                            foundIt = true;
                            break;
                        }
                    }
                    if (!foundIt)
                    {
                        index = -1;
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = oldUpdatingData;
                // Rebinding in finally reattaches the controls even when the scan throws.
                this.SetDataBoundControls();
                this.ResumeLayout();
            }
            return index;
        }

        /// <summary>
        /// Scans the list items for a GUID and returns its index, or -1 when the list is empty or
        /// holds no such item. It reads the list, not the binding manager.
        /// </summary>
        private int FindIndex(Guid userGroupGUID)
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            bool oldUpdatingData = _updatingData;
            _updatingData = true;
            int index = -1;

            try
            {
                if (lstUserGroups.Items.Count != 0)
                {
                    bool foundIt = false;
                    for (index = 0; index < lstUserGroups.Items.Count; index++)
                    {
                        if (((CboItemOpus)lstUserGroups.Items[index]).GUID == userGroupGUID)
                        {
                            foundIt = true;
                            break;
                        }
                    }
                    if (!foundIt)
                    {
                        index = -1;
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = oldUpdatingData;
            }
            return index;
        }

        /// <summary>
        /// Looks at every link row for the given user and keeps the lowest list index among that
        /// user's groups. For example, links to groups at indexes 3 and then 1 first set index to
        /// 3, then lower it to 1.
        /// </summary>
        private int FindUser(int userID)
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            bool oldUpdatingData = _updatingData;
            _updatingData = true;
            int index = -1;

            try
            {
                if (_dsUserGroup != null && _dsUserGroup.lnkUserUserGroup != null)
                {
                    DataTable dt = _dsUserGroup.lnkUserUserGroup;
                    foreach (UserGroupDS.lnkUserUserGroupRow row in dt.Rows)
                    {
                        if (row.User_ID == userID)
                        {
                            Guid userGroupID = row.UserGroup_GUID;
                            int pos = FindIndex(userGroupID);
                            if (pos < index || index == -1)
                            {
                                index = pos;
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = oldUpdatingData;
            }
            return index;
        }

        /// <summary>
        /// Removes the expiry stars, validates the form and commits the pending edit. For each
        /// changed link row it writes an audit entry and an authorization record, then sends all
        /// changes to SaveUserGroup. On success it merges the result, accepts it, rebuilds the list
        /// and reselects the group. It returns true only when something was saved.
        /// </summary>
        private bool Save()
        {
            bool _saveIsOk = false;
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            // The guard is forced on here. It is forced off again further down and in finally,
            // whatever its earlier value was.
            _updatingData = true;

            try
            {
                UnMarkExpiredUserGroups();
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                // The form's own checks run first. The field rules set in the designer through
                // errorProvider run only when those checks pass.
                if (this.ValidateFields() && this.errorProvider.Validate())
                {
                    if (_bindingManager != null &&
                        _bindingManager.Position != -1)
                    {
                        // EndCurrentEdit pushes any edit still held in the controls into the row,
                        // so HasChanges and GetChanges can see it.
                        _bindingManager.EndCurrentEdit();
                        if (_dsUserGroup.HasChanges())
                        {
                            // GetChanges holds only the added, modified and deleted rows of both
                            // tables. When nothing changed, _saveIsOk stays false and the method
                            // returns false.
                            UserGroupDS dsVarChanged = (UserGroupDS)_dsUserGroup.GetChanges();

                            OpusGlobal opGlobal = OpusGlobal.Instance();

                            // Added links get an audit entry and a new authorization record.
                            // Deleted links get an audit entry and an update that falls back to an
                            // insert. Modified links are only audited.
                            foreach (DataRow dr in dsVarChanged.lnkUserUserGroup.Rows)
                            {
                                switch (dr.RowState)
                                {
                                    case DataRowState.Added:

                                        opGlobal.AuditAddRecord(null, new OpusAuditEventArgs(opGlobal.ActiveEmployee.ActorID, opGlobal.ActiveBusiness.ActorID, 0, AuditTable.Actor, 0, 0, AuditType.Actor, AuditEvent.UserRoleAdded, AuditSeverity.Low, "User Role (" + dr["UserGroup_GUID"].ToString() + ") for (" + dr["User_ID"].ToString() + ") Added", false));

                                        UserGroupDS.UserGroupRow userGroupRow = (UserGroupDS.UserGroupRow)((DataRowView)_bindingManager.Current).Row;
                                        Guid userGroupId = userGroupRow.UserGroupGUID;

                                        // The user's name is looked up from the service for each
                                        // link row. The group name comes from the row currently
                                        // bound, while the GUID comes from the link row itself.
                                        OpusGlobal.Instance().MainWebService.InsertAuthorizationRecord(int.Parse(dr["User_ID"].ToString()), OpusGlobal.Instance().MainWebService.GetUserById(int.Parse(dr["User_ID"].ToString())).Tables["User"].Rows[0]["UserName"].ToString(), opGlobal.ActiveUser.UserID, opGlobal.ActiveUser.UserName, userGroupRow.UserGroupName, new Guid(dr["UserGroup_GUID"].ToString()), "", -1, DateTime.Now, DateTime.MaxValue, (int)AuditEvent.UserRoleAdded, opGlobal.ActiveBusiness.ActorID, 1);

                                        break;
                                    case DataRowState.Deleted:

                                        // A deleted row has no current version, so every value is
                                        // read with DataRowVersion.Original. Reading the current
                                        // version would throw DeletedRowInaccessibleException.
                                        opGlobal.AuditAddRecord(null, new OpusAuditEventArgs(opGlobal.ActiveEmployee.ActorID, opGlobal.ActiveBusiness.ActorID, 0, AuditTable.Actor, 0, 0, AuditType.Actor, AuditEvent.UserRoleDeleted, AuditSeverity.Low, "User Role (" + dr["UserGroup_GUID", DataRowVersion.Original].ToString() + ") for (" + dr["User_ID", DataRowVersion.Original].ToString() + ") Deleted", false));

                                        UserGroupDS.UserGroupRow _userGroupRow = (UserGroupDS.UserGroupRow)((DataRowView)_bindingManager.Current).Row;
                                        Guid _userGroupId = _userGroupRow.UserGroupGUID;

                                        // When UpdateAuthorizationRecord returns -1, the same
                                        // arguments are sent to InsertAuthorizationRecord instead.
                                        if (OpusGlobal.Instance().MainWebService.UpdateAuthorizationRecord(
                                            int.Parse(dr["User_ID", DataRowVersion.Original].ToString()),
                                            OpusGlobal.Instance().MainWebService.GetUserById(int.Parse(dr["User_ID", DataRowVersion.Original].ToString())).Tables["User"].Rows[0]["UserName"].ToString(),
                                            opGlobal.ActiveUser.UserID, opGlobal.ActiveUser.UserName,
                                            _userGroupRow.UserGroupName,
                                            new Guid(dr["UserGroup_GUID", DataRowVersion.Original].ToString()),
                                            opGlobal.ActiveUser.UserName,
                                            opGlobal.ActiveUser.UserID,
                                            DateTime.Now,
                                            DateTime.Now,
                                            (int)AuditEvent.UserRoleDeleted,
                                            opGlobal.ActiveBusiness.ActorID, 0) == -1)
                                        {
                                            OpusGlobal.Instance().MainWebService.InsertAuthorizationRecord(int.Parse(dr["User_ID", DataRowVersion.Original].ToString()),
                                                OpusGlobal.Instance().MainWebService.GetUserById(int.Parse(dr["User_ID", DataRowVersion.Original].ToString())).Tables["User"].Rows[0]["UserName"].ToString(),
                                                opGlobal.ActiveUser.UserID, opGlobal.ActiveUser.UserName,
                                                _userGroupRow.UserGroupName,
                                                new Guid(dr["UserGroup_GUID", DataRowVersion.Original].ToString()),
                                                opGlobal.ActiveUser.UserName,
                                                opGlobal.ActiveUser.UserID,
                                                DateTime.Now,
                                                DateTime.Now,
                                                (int)AuditEvent.UserRoleDeleted,
                                                opGlobal.ActiveBusiness.ActorID, 0);
                                        }

                                        break;
                                    case DataRowState.Modified:

                                        opGlobal.AuditAddRecord(null, new OpusAuditEventArgs(opGlobal.ActiveEmployee.ActorID, opGlobal.ActiveBusiness.ActorID, 0, AuditTable.Actor, 0, 0, AuditType.Actor, AuditEvent.UserRoleModified, AuditSeverity.Low, "User Role (" + dr["UserGroup_GUID"].ToString() + ") for (" + dr["User_ID"].ToString() + ") Modified", false));

                                        break;
                                }
                            }
                            // The whole change set goes to the service in one call, after all the
                            // audit and authorization calls above have been made.
                            UserGroupDS dsVarSaved = opusGlobal.MainWebService.SaveUserGroup(dsVarChanged);

                            if (dsVarSaved != null)
                            {
                                // The rows the service returns are merged in, and AcceptChanges
                                // below then marks every row unchanged and removes rows marked
                                // deleted.
                                this._dsUserGroup.Merge(dsVarSaved);
                                _saveIsOk = true;
                            }
                            else
                            {
                                Trace.WriteLine(_resSaveFailed);
                                this.HandleError(new Exception(_resSaveFailed));
                                _saveIsOk = false;
                            }

                            if (_saveIsOk)
                            {
                                this._dsUserGroup.AcceptChanges();
                                _saveIsOk = true;
                                // The GUID is captured before the list is rebuilt by name, so the
                                // same group can be selected again at its new index.
                                Guid userGroupGUID = ((UserGroupDS.UserGroupRow)((DataRowView)_bindingManager.Current).Row).UserGroupGUID;
                                this.FillUserGroupList();

                                int newPosition = this.FindIndex(userGroupGUID);
                                if (newPosition != -1)
                                {
                                    lstUserGroups.SelectedIndex = newPosition;
                                }
                            }
                        }
                        _updatingData = false;
                        if (_saveIsOk)
                        {
                            this.SetModified(false);
                            this.SetDeleteEnabled(false);
                        }
                    }
                }
                else
                {
                    _saveIsOk = false;
                }
            }
            catch (Exception exc)
            {
                // Any exception is reported with the save-failed text, and the method returns
                // false.
                this.HandleError(exc, _resSaveFailed);
                _saveIsOk = false;
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                _updatingData = false;
            }
            return _saveIsOk;
        }

        /// <summary>
        /// Asks for confirmation first. For a group already on the server it deletes the group's
        /// permissions, marks the row deleted, writes an audit entry and saves the change. A group
        /// that was never saved is only removed locally. The list is then rebuilt and the first
        /// group selected.
        /// </summary>
        private void Delete()
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            try
            {
                UnMarkExpiredUserGroups();
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                if (_bindingManager != null && _bindingManager.Position != -1)
                {
                    // Commits any edit held in the controls so the row's state is current before
                    // it is tested below.
                    _bindingManager.EndCurrentEdit();
                    DataRowView rowView = ((DataRowView)_bindingManager.Current);
                    UserGroupDS.UserGroupRow currentRow = (UserGroupDS.UserGroupRow)rowView.Row;
                    string dialogText = string.Format(_resDeleteUserGroup, this.txtUserGroupName.Text);
                    DialogResult result = UserMessage.ShowWarningQuestion(this, dialogText);
                    this.Refresh();
                    if (result == DialogResult.Yes)
                    {
                        // A row still in the Added state has no server record. Calling Delete on
                        // it removes it from the table at once, so no service call is needed.
                        if (rowView.Row.RowState != DataRowState.Added)
                        {
                            //Delete permissions
                            Guid id = (Guid)rowView["UserGroupGUID"];
                            // Fetches the permissions owned by this group, marks each one deleted
                            // and sends them to DeletePermissionList. When the group has none,
                            // that call is skipped.
                            PermissionDS dsPermission = opusGlobal.MainWebService.GetPermissionList(PermissionOwnerType.UserGroup, id);
                            if (dsPermission.Permission.Count != 0)
                            {
                                foreach (PermissionDS.PermissionRow permissionRow in dsPermission.Permission.Rows)
                                {
                                    permissionRow.Delete();
                                }
                                opusGlobal.MainWebService.DeletePermissionList(dsPermission);
                            }

                            // After Delete the row is marked Deleted, which is why the audit text
                            // reads its values with DataRowVersion.Original.
                            currentRow.Delete();

                            OpusAuditEventArgs e = new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                               OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                               OpusGlobal.Instance().ActiveCustomer.ActorID,
                                                               AuditTable.Actor, 0, 0,
                                                               AuditType.Actor,
                                                               AuditEvent.UserGroupDeleted,
                                                               AuditSeverity.Low,
                                                               "UserGroup [" + currentRow["UserGroupName", DataRowVersion.Original] + "] (" + currentRow["UserGroupGuid", DataRowVersion.Original] + ") deleted", false);
                            OpusGlobal.Instance().AuditAddRecord(null, e);

                            if (_dsUserGroup.HasChanges())
                            {
                                UserGroupDS dsVarChanged = (UserGroupDS)_dsUserGroup.GetChanges();
                                // GetChanges also carries any other change still pending in the
                                // dataset, not only this deletion.
                                UserGroupDS dsVarSaved = opusGlobal.MainWebService.SaveUserGroup(dsVarChanged);
                                if (dsVarSaved != null)
                                {
                                    this._dsUserGroup.Merge(dsVarSaved);
                                }
                                else
                                {
                                    UserMessage.ShowError(this, _resDeleteFailed);
                                    // The early return leaves the deletion pending in the dataset.
                                    // The finally block still restores the cursor.
                                    return;
                                }
                                this._dsUserGroup.AcceptChanges();
                            }
                        }
                        else
                        {
                            currentRow.Delete();
                        }
                        this.FillUserGroupList();

                        // Setting -1 before 0 makes the selection handler run even when index 0
                        // was already selected.
                        if (lstUserGroups.Items.Count != 0)
                        {
                            lstUserGroups.SelectedIndex = -1;
                            lstUserGroups.SelectedIndex = 0;
                        }

                        this.errorProvider.Clear();
                        this.errorProvider.ClearErrors();
                        this.SetDeleteEnabled(false);
                        this.SetModified(false);
                    }
                }
            }
            catch (DBConcurrencyException)
            {
                // On a concurrency conflict the local deletion is accepted anyway, and the first
                // group is selected again.
                this._dsUserGroup.AcceptChanges();
                if (lstUserGroups.Items.Count != 0)
                {
                    lstUserGroups.SelectedIndex = -1;
                    lstUserGroups.SelectedIndex = 0;
                }
            }
            catch (SqlException exc)
            {
                Trace.WriteLine(string.Format("Exception: '{0}' [{1}]", exc.Message, exc.Number));
                // Undo rejects the pending changes, which brings the row marked deleted back
                // before the error is shown.
                this.Undo();
                UserMessage.ShowError(this, _resDeleteFailed);
            }
            catch (Exception exc)
            {
                Trace.WriteLine(string.Format("Exception: '{0}'", exc.Message));
                this.Undo();
                UserMessage.ShowError(this, _resDeleteFailed);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
            }
        }


        /// <summary>
        /// Enables Permissions again, which New had disabled, since the unsaved row is discarded.
        /// </summary>
        private void cmdUndo_Click(object sender, EventArgs e)
        {
            this.Undo();
            cmdPermissions.Enabled = true;
        }

        /// <summary>
        /// Drops the edit held in the controls, then rejects every pending change. Added rows
        /// disappear, and deleted or modified rows go back to their original values. The list is
        /// then rebuilt and the previous index selected again, with the guard lowered so the
        /// selection handler reloads the controls.
        /// </summary>
        private void Undo()
        {
            try
            {
                _bindingManager.CancelCurrentEdit();
                this._dsUserGroup.RejectChanges();
                this._dsUserGroup.lnkUserUserGroup.RejectChanges();
                bool oldUpdatingData = _updatingData;
                int oldIndex = lstUserGroups.SelectedIndex;
                this.FillUserGroupList();
                // Setting -1 first and then the old index, with _updatingData false, makes the
                // handler run even when the index is unchanged.
                lstUserGroups.SelectedIndex = -1;
                _updatingData = false;
                lstUserGroups.SelectedIndex = oldIndex;
                _updatingData = oldUpdatingData;
                this.errorProvider.Clear();
                this.errorProvider.ClearErrors();
                this.SetModified(false);
            }
            catch (Exception exc)
            {
                this.HandleError(exc, _resUndoFailed);
            }
        }

        /// <summary>
        /// Ignored while guarded or before a binding manager exists. It maps the selected GUID to a
        /// binding position, moves there and lets CurrentChanged load the users. A group that has
        /// expired gets a disabled group box, so it can be viewed but not edited. With no selection
        /// or no match, the manager moves to -1.
        /// </summary>
        private void lstUserGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            Trace.WriteLine("frmUser.listUserGroup_SelectedIndexChanged");

            bool oldUpdatingData = _updatingData;

            try
            {
                if (!_updatingData && _bindingManager != null)
                {
                    if (lstUserGroups.SelectedIndex != -1)
                    {
                        _updatingData = true;

                        this.errorProvider.Clear();
                        this.errorProvider.ClearErrors();

                        // SelectedValue is a Guid because FillUserGroupList sets ValueMember to
                        // "GUID".
                        Guid userGroupGUID = (Guid)lstUserGroups.SelectedValue;
                        int newPosition = this.FindPosition(userGroupGUID);
                        if (newPosition != -1)
                        {
                            _bindingManager.Position = newPosition;
                            // The guard is lowered only for the CurrentChanged call, so that it
                            // does its work, and is raised again straight after.
                            _updatingData = false;
                            this.CurrentChanged();
                            _updatingData = true;

                            DataRow row = ((DataRowView)_bindingManager.Current).Row;

                            UserGroupDS.UserGroupRow currentRow = (UserGroupDS.UserGroupRow)row;

                            bool isValidDate = true;
                            // Uses the same rule as MarkExpiredUserGroups. An ExpiryDate of today
                            // or earlier, with Expires set, disables the group box.
                            if ((bool)row["Expires"] && row["ExpiryDate"] != DBNull.Value)
                            {
                                DateTime expireDate = (DateTime)row["ExpiryDate"];

                                if (expireDate.Date <= DateTime.Now.Date)
                                {
                                    isValidDate = false;
                                }
                            }

                            this.grpUserGroup.Enabled = isValidDate;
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
                    // The request to enable Delete only takes effect when the manager has a
                    // current row, because SetDeleteEnabled checks that.
                    this.SetDeleteEnabled(true);
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = oldUpdatingData;
            }
        }

        /// <summary>
        /// Skipped during guarded refreshes, when the binding writes the text. A user edit removes
        /// a stale name error once the box is no longer empty, and marks the form modified.
        /// </summary>
        private void txtUserGroupName_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                if (txtUserGroupName.Text != "")
                {
                    if (this.errorProvider.GetError(this.txtUserGroupName) != "")
                    {
                        this.errorProvider.SetError(this.txtUserGroupName, "");
                    }
                }

                this.SetModified(true);
            }
        }

        private void txtDescription_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                this.SetModified(true);
            }
        }

        /// <summary>
        /// Setting false always applies. Setting true applies only when not guarded and a current
        /// row exists, so binding refreshes cannot mark the form modified. While modified, Save and
        /// Undo are on, and New and the list are off, so the user cannot switch groups with changes
        /// pending.
        /// </summary>
        private void SetModified(bool modified)
        {
            if (modified == false ||
                (!_updatingData &&
                _bindingManager != null &&
                _bindingManager.Count != 0 &&
                _bindingManager.Position != -1)
               )
            {
                this.cmdNew.Enabled = !modified;
                this.cmdSave.Enabled = modified;
                this.cmdUndo.Enabled = modified;
                lstUserGroups.Enabled = !modified;
            }
        }

        /// <summary>
        /// The state goes through permissionProvider rather than cmdDelete.Enabled, matching the
        /// entity and permission that SetPermissions registered for cmdDelete. The state is true
        /// only when enable is set and a current row exists.
        /// </summary>
        private void SetDeleteEnabled(bool enable)
        {

            try
            {
                bool state = false;
                if (_bindingManager != null &&
                    _bindingManager.Count != 0 &&
                    _bindingManager.Position != -1 &&
                    enable)
                {
                    state = true;
                }

                this.permissionProvider.SetState(this.cmdDelete, state);
                this.permissionProvider.ApplyPermissions();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }

        }

        /// <summary>
        /// Only the name label, the name box and the group box are toggled. The buttons are left to
        /// SetModified and the permission provider.
        /// </summary>
        private void SetButtonsNewOnly(bool newOnly)
        {
            try
            {
                if (newOnly)
                {
                    this.lblUserGroupName.Enabled = false;
                    this.txtUserGroupName.Enabled = false;

                    this.grpUserGroup.Enabled = false;
                }
                else
                {
                    this.lblUserGroupName.Enabled = true;
                    this.txtUserGroupName.Enabled = true;

                    this.grpUserGroup.Enabled = true;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        private void TraceUserGroupDS(UserGroupDS userGroupDS)
        {
            if (userGroupDS.UserGroup.Rows.Count != 0)
            {
                for (int i = 0; i < userGroupDS.UserGroup.Rows.Count; i++)
                {
                    UserGroupDS.UserGroupRow userGroupRow = (UserGroupDS.UserGroupRow)userGroupDS.UserGroup.Rows[i];
                }
            }
        }

        /// <summary>
        /// The state of cmdSave.Enabled acts as the unsaved-changes flag. Yes saves and returns the
        /// result of Save, No undoes and returns true, and Cancel returns false. With no current
        /// row it returns true without asking.
        /// </summary>
        private bool OkToLeave()
        {
            bool okToClose = true;

            try
            {
                if (_bindingManager != null &&
                    _bindingManager.Position != -1)
                {
                    if (cmdSave.Enabled == true)
                    {
                        DialogResult result = UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);
                        this.Refresh();
                        if (result == DialogResult.Yes)
                        {
                            okToClose = Save();
                        }
                        else if (result == DialogResult.No)
                        {
                            Undo();
                        }
                        else
                        {
                            okToClose = false;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }

            return okToClose;
        }

        /// <summary>
        /// Raised by ctrlUsers when a user is linked to the group. A non-null row marks the form
        /// modified, so the change can be saved or undone.
        /// </summary>
        private void AddClick(DataRow dataRow)
        {
            try
            {
                if (dataRow != null)
                {
                    this.SetModified(true);
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        /// <summary>
        /// Raised by ctrlUsers when a user is unlinked. It marks the form modified just as AddClick
        /// does.
        /// </summary>
        private void RemoveClick(DataRow dataRow)
        {
            try
            {
                if (dataRow != null)
                {
                    this.SetModified(true);
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        /// <summary>
        /// Does not open a window itself. It posts an OpenPermissionGridEventArgs message to the
        /// MainView queue of MessageBroker, for whatever handles that queue.
        /// </summary>
        private void cmdPermissions_Click(object sender, EventArgs e)
        {
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            try
            {
                OpenPermissionGridEventArgs eventArgs = new OpenPermissionGridEventArgs();
                MessageBroker.Instance().PostMessage(this, eventArgs, MessageQueues.MainView);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
            }
        }


        /// <summary>
        /// Focus in the list turns Delete on, so Delete applies to the group selected there.
        /// </summary>
        private void lstUserGroups_Enter(object sender, EventArgs e)
        {
            this.SetDeleteEnabled(true);
        }

        /// <summary>
        /// Focus inside the group box turns Delete off while the group's fields are being edited.
        /// </summary>
        private void grpUserGroup_Enter(object sender, EventArgs e)
        {
            this.SetDeleteEnabled(false);
        }

        /// <summary>
        /// Registers each button, the list and ctrlUsers with the HumanResourceSettings entity,
        /// Update permission and a starting state, with Save starting off. When
        /// _activatePermissioBtn is false, cmdPermissions is registered again with
        /// AdministrativeActions2 and Select, replacing its first registration.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                permissionProvider.SetEntity(cmdNew, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.cmdNew, Permission.Update);
                this.permissionProvider.SetState(this.cmdNew, true);

                permissionProvider.SetEntity(cmdSave, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.cmdSave, Permission.Update);
                this.permissionProvider.SetState(this.cmdSave, false);

                permissionProvider.SetEntity(cmdDelete, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.cmdDelete, Permission.Update);
                this.permissionProvider.SetState(this.cmdDelete, true);

                permissionProvider.SetEntity(lstUserGroups, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.lstUserGroups, Permission.Update);
                this.permissionProvider.SetState(this.lstUserGroups, true);

                permissionProvider.SetEntity(ctrlUsers, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.ctrlUsers, Permission.Update);
                this.permissionProvider.SetState(this.ctrlUsers, true);

                permissionProvider.SetEntity(cmdRestoreDefaultUserGroups, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.cmdRestoreDefaultUserGroups, Permission.Update);
                this.permissionProvider.SetState(this.cmdRestoreDefaultUserGroups, true);

                permissionProvider.SetEntity(cmdPermissions, Entity.HumanResourceSettings);
                this.permissionProvider.SetPermission(this.cmdPermissions, Permission.Update);
                this.permissionProvider.SetState(this.cmdPermissions, true);
                if (!_activatePermissioBtn)
                {
                    permissionProvider.SetEntity(cmdPermissions, Entity.AdministrativeActions2);
                    this.permissionProvider.SetPermission(this.cmdPermissions, Permission.Select);
                    this.permissionProvider.SetState(this.cmdPermissions, true);
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Sets captions, tooltips and the message strings the other methods use. Any exception is
        /// only traced, so some strings may stay empty.
        /// </summary>
        public override void Translate()
        {
            try
            {
                this.Text = this.Text = Properties.Resources.frmUserGroup_Text;
                this.lblUserGroups.Text = Properties.Resources.ResText_UserGroups + ":";
                this.cmdRestoreDefaultUserGroups.Text = Properties.Resources.frmUserGroup_cmdRestoreDefaultUserGroups_Text;
                this.cmdPermissions.Text = Properties.Resources.frmUserGroup_cmdPermissions_Text;


                this.grpUserGroup.Text = Properties.Resources.ResText_UserGroup; ;

                this.lblUserGroupName.Text = Properties.Resources.ctrlUserGroup_labelUserGroupName_Text + ":";
                this.lblDescription.Text = General.Properties.Resources.ResText_Description + ":";
                this.lblUsers.Text = General.Properties.Resources.ResText_Users + ":";

                this.toolTip.SetToolTip(this.cmdUndo, General.Properties.Resources.cmdUndo_Text);
                this.toolTip.SetToolTip(this.cmdNew, General.Properties.Resources.cmdNew_Text);
                this.toolTip.SetToolTip(this.cmdSave, General.Properties.Resources.cmdSave_Text);
                this.toolTip.SetToolTip(this.cmdDelete, General.Properties.Resources.cmdDelete_Text);

                this.cmdClose.Text = General.Properties.Resources.cmdClose_Text;

                _resNone = General.Properties.Resources.ResText_None;
                _resNew = General.Properties.Resources.ResText_New;
                _resDeleteUserGroup = Properties.Resources.frmUserGroup_DeleteUserGroup;
                _resRestoreDefaultUserGroups = Properties.Resources.frmUserGroup_cmdRestoreDefaultUserGroups_Text + "?";
                _resNotValidUserGroupName = Properties.Resources.frmUserGroup_NotValidUserGroupname;
                _resNotValidEmptyUserGroupName = Properties.Resources.frmUserGroup_NotValidEmptyUserGroupname;
                _resNotUniqueUserGroupName = Properties.Resources.frmUserGroup_NotUniqueUserGroupname;
                _resCreateFailed = General.Properties.Resources.ResText_CreateFailed;
                _resSaveFailed = General.Properties.Resources.ResText_SaveFailed;
                _resDeleteFailed = General.Properties.Resources.ResText_DeleteFailed;
                _resUndoFailed = General.Properties.Resources.ResText_UndoFailed;
                // Resource text stores line breaks as a literal backslash-n pair, which is turned
                // into a real newline for the message box.
                _resSaveChangesQuestion = General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");

                this.chkUserGroupExpires.Text = Properties.Resources.frmUserGroup_chkExpires_Text + ":";

            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        /// <summary>
        /// Keeps the picker enabled only while expiry is ticked. Its SetModified(true) is ignored
        /// during guarded rebinding.
        /// </summary>
        private void chkUserGroupExpires_CheckedChanged(object sender, EventArgs e)
        {
            this.SetModified(true);
            if (chkUserGroupExpires.Checked)
            {
                dateTimeUserGroupExpires.Enabled = true;
            }
            else
            {
                dateTimeUserGroupExpires.Enabled = false;
            }
        }

        /// <summary>
        /// A date change marks the form modified, unless the change happens during a guarded
        /// refresh.
        /// </summary>
        private void dateTimeUserGroupExpires_ValueChanged(object sender, EventArgs e)
        {
            this.SetModified(true);
        }

        /// <summary>
        /// Shows help file
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void frmUserGroup_KeyDown(object sender, KeyEventArgs e)
        {
            // Only F1 is handled here. Other keys pass on without any action from this form.
            if (e.KeyCode == Keys.F1) // F1 support
            {
                HelpActivator.ShowHelp(this, "109");
            }
        }
    }
}
