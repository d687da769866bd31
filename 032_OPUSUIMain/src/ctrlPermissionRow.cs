/*
 * One row of a permissions editor: it binds a permission entity to a single owner (application,
 * user group, employee or business) and shows that owner's permission flags as checkboxes.
 * LoadData finds the owner's permission row under the entity, or adds one built from the entity's
 * default permission, then SetData ticks the boxes from the flags and MakeVisible shows and lines
 * up only the boxes that the entity's permission type allows. The checkbox handlers keep Full
 * control tied to Read and All tied to Own, and report every user change through the row-changed
 * callback. SaveData later turns the boxes back into flags and records history. EntityRow,
 * OwnerType and GroupId or GroupGUID must be set before LoadData, and LoadData must run before
 * SaveData.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
    public partial class ctrlPermissionRow : OPUS.UI.General.ctrlBase
    {
        /// <summary>
        /// Horizontal step between visible checkboxes; TopSpacing is both their y position and the
        /// gap after the name label.
        /// </summary>
        private const int ColumnSpacing = 80;
        private const int TopSpacing = 5;

        #region Members

        private PermissionDS.PermissionRow _permissionRow;
        private PermissionDS.PermissionEntityRow _entityRow;
        private PermissionDS.PermissionEntityGroupRow _entityGroupRow;
        private PermissionDS.PermissionTypeRow _typeRow;
        /// <summary>
        /// Owner key for the Application, Employee and Business owner types; _groupGUID is the key
        /// for UserGroup.
        /// </summary>
        private int _groupId;
        private PermissionOwnerType _ownerType;
        Guid _groupGUID = Guid.Empty;
        /// <summary>
        /// True while SetData writes the boxes, so the handlers it triggers do not mark the row
        /// modified.
        /// </summary>
        private bool _updatingData;
        private bool _modified;

        private CtrlPermissionRowChangedDelegate _ctrlPermissionRowChangedDelegate = null;

        #endregion

        #region Constructor, descructor

        /// <summary>
        /// Translate must run after InitializeComponent, because it writes into the checkboxes that
        /// method creates.
        /// </summary>
        public ctrlPermissionRow()
        {
            InitializeComponent();
            Translate();
        }

        #endregion

        #region Public properties

        public OPUS.Data.Main.PermissionDS.PermissionEntityRow EntityRow
        {
            get { return _entityRow; }
            set { _entityRow = value; }
        }

        public int GroupId
        {
            get { return _groupId; }
            set { _groupId = value; }
        }

        public Guid GroupGUID
        {
            get { return _groupGUID; }
            set { _groupGUID = value; }
        }

        public PermissionOwnerType OwnerType
        {
            get { return _ownerType; }
            set { _ownerType = value; }
        }

        /// <summary>
        /// Called with no arguments on every SetModified call, including each change cascaded from
        /// one click.
        /// </summary>
        public CtrlPermissionRowChangedDelegate CtrlPermissionRowChanged
        {
            get { return _ctrlPermissionRowChangedDelegate; }
            set { _ctrlPermissionRowChangedDelegate = value; }
        }

        #endregion
        
        #region Private methods & event handlers

        private void ctrlPermissionRow_Load(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Hämtar detaljer från Entity, Type, Group till row
        /// </summary>
        public void LoadData()
        {
            // Reset here so that only a newly added row or later user edits mark the row modified.
            _modified = false;

            // Hitta PermissionRow
            _permissionRow = null;
            _entityGroupRow = _entityRow.PermissionEntityGroupRow;
            // The type row supplies the PermissionCode mask that MakeVisible uses to choose the
            // boxes.
            _typeRow = _entityRow.PermissionTypeRow;

            PermissionDS.PermissionRow[] permissionRows = _entityRow.GetPermissionRows();
            bool found = false;
            foreach (PermissionDS.PermissionRow row in permissionRows)
            {
                // Null columns become null nullables, so comparing them with _groupId gives false
                // and such rows never match.
                int? applicationID = row["Application_ID"] != DBNull.Value ? (int?)row["Application_ID"] : null;
                Guid? usergroupGUID = row["UserGroup_GUID"] != DBNull.Value ? (Guid?)row["UserGroup_GUID"] : null;
                int? employeeID = row["Employee_ID"] != DBNull.Value ? (int?)row["Employee_ID"] : null;
                int? businessID = row["Business_ID"] != DBNull.Value ? (int?)row["Business_ID"] : null;

                // UserGroup owners compare the row's GUID column; the other owner types compare
                // their own ID column with _groupId. The first match wins.
                switch (_ownerType)
                {
                    case PermissionOwnerType.Application:
                        if (applicationID == _groupId)
                        {
                            _permissionRow = row;
                            found = true;
                        }
                        break;

                    case PermissionOwnerType.UserGroup:
                        if ((usergroupGUID == Guid.Empty) || (usergroupGUID == _groupGUID))
                        {
                            _permissionRow = row;
                            found = true;
                        }
                        break;

                    case PermissionOwnerType.Employee:
                        if (employeeID == _groupId)
                        {
                            _permissionRow = row;
                            found = true;
                        }
                        break;

                    case PermissionOwnerType.Business:
                        if (businessID == _groupId)
                        {
                            _permissionRow = row;
                            found = true;
                        }
                        break;

                    default:
                        // An unknown owner type leaves at once, before the row, boxes or layout
                        // are set up.
                        return;
                }
                if (found)
                    break;
            }

            // Skapa ny PermissionRow om ingen sparad
            if (found == false)
            {
                PermissionDS permissionDS = (PermissionDS)_entityRow.Table.DataSet;
                Permission defaultPermission = (Permission)_entityRow.DefaultPermission;
                // All three ID columns get _groupId and the GUID column gets _groupGUID. The
                // switch below then nulls every owner column except the one for this owner type.
                _permissionRow = permissionDS.Permission.AddPermissionRow(_entityRow,
                    _groupGUID, _groupId, _groupId, _groupId,
                    (Int16)defaultPermission);
                switch (_ownerType)
                {
                    case PermissionOwnerType.Business:
                        _permissionRow.SetEmployee_IDNull();
                        _permissionRow.SetApplication_IDNull();
                        _permissionRow.SetUserGroup_GUIDNull();
                        break;

                    case PermissionOwnerType.Employee:
                        _permissionRow.SetBusiness_IDNull();
                        _permissionRow.SetApplication_IDNull();
                        _permissionRow.SetUserGroup_GUIDNull();
                        break;

                    case PermissionOwnerType.Application:
                        _permissionRow.SetBusiness_IDNull();
                        _permissionRow.SetEmployee_IDNull();
                        _permissionRow.SetUserGroup_GUIDNull();
                        break;

                    case PermissionOwnerType.UserGroup:
                        _permissionRow.SetBusiness_IDNull();
                        _permissionRow.SetEmployee_IDNull();
                        _permissionRow.SetApplication_IDNull();
                        break;

                    default:
                        _permissionRow.SetBusiness_IDNull();
                        _permissionRow.SetEmployee_IDNull();
                        _permissionRow.SetApplication_IDNull();
                        _permissionRow.SetUserGroup_GUIDNull();
                        break;
                }
                // A new row counts as a change, so SaveData will go on to write it and its history
                // even if the user touches nothing.
                SetModified(true);
            }
            SetData();
            MakeVisible();
        }
        
        private void SetData()
        {
            lblName.Text = _entityRow.Name;
            toolTip.SetToolTip(lblName, _entityRow.Description);

            // Each box is ticked only when all bits of its flag are set in the stored value.
            Permission permission = (Permission)_permissionRow.Permission; 

            _updatingData = true;
            chkRead.Checked = ((Permission.Read & permission) == Permission.Read);
            // Read is set before Full control. If the stored value has Full control but not Read,
            // the Full control handler ticks Read and disables it, so Read shows as ticked.
            // Because _updatingData is set, this does not mark the row modified.
            chkFullControl.Checked = ((Permission.FullControl & permission) == Permission.FullControl);
            chkCreate.Checked = ((Permission.Create & permission) == Permission.Create);
            chkModify.Checked = ((Permission.Modify & permission) == Permission.Modify);
            chkDelete.Checked = ((Permission.Delete & permission) == Permission.Delete);
            chkView.Checked = ((Permission.View & permission) == Permission.View);
            chkYes.Checked = ((Permission.Yes & permission) == Permission.Yes);
            chkOwn.Checked = ((Permission.Own & permission) == Permission.Own);
            chkAll.Checked = ((Permission.All & permission) == Permission.All);
            _updatingData = false;
        }

        public void SaveData()
        {
            // Rows that were not modified are neither written nor added to history.
            if (IsModified())
            {
                Permission oldPermission = (Permission)_permissionRow.Permission;
                // The value is rebuilt from zero, so a flag without a visible, ticked box is
                // dropped, even if it was stored before.
                Permission newPermission = 0;
                if (chkRead.Checked == true) newPermission |= Permission.Read;
                
                // When Full control is shown, the Create, Modify and Delete boxes are hidden and
                // ignored. A ticked Full control adds all three flags plus Read; an unticked one
                // adds none of them.
                if (chkFullControl.Visible)
                {
                    if (chkFullControl.Checked == true)
                    {
                        newPermission |= Permission.FullControl;
                        newPermission |= Permission.Create;
                        newPermission |= Permission.Modify;
                        newPermission |= Permission.Delete;
                        if (!chkRead.Checked)
                            newPermission |= Permission.Read;
                    }
                }
                else
                {
                    if (chkCreate.Checked == true) newPermission |= Permission.Create;
                    if (chkModify.Checked == true) newPermission |= Permission.Modify;
                    if (chkDelete.Checked == true) newPermission |= Permission.Delete; 
                }
                  
                if (chkView.Checked == true) newPermission |= Permission.View;
                if (chkYes.Checked == true) newPermission |= Permission.Yes;
                if (chkOwn.Checked == true) newPermission |= Permission.Own;
                // All also sets Own, matching the handler that keeps Own ticked while All is
                // ticked.
                if (chkAll.Checked == true)
                {
                    newPermission |= Permission.All;
                    if (!chkOwn.Checked)
                        newPermission |= Permission.Own;
                }
                // The row is written only when the flags change, but history below is saved for
                // every modified row. SaveData does not clear the modified flag.
                if (oldPermission != newPermission)
                {
                    _permissionRow.Permission = (Int16)newPermission;
                }

                SavePermissionHistory(_permissionRow, (Int16)oldPermission);
            }
        }

        private void SavePermissionHistory(OPUS.Data.Main.PermissionDS.PermissionRow row, Int16 oldPermission)
        {
            OPUS.BusinessLogic.Controllers.PermissionHistoryController phController = new OPUS.BusinessLogic.Controllers.PermissionHistoryController();
            phController.SavePermissionHostory(row, oldPermission);
        }

        private void MakeVisible()
        {
            // Layout starts just right of the name label. With the 300 pixel label, the first
            // visible box goes at x=305, the next at 385, and so on.
            int controlPos = lblName.Size.Width + TopSpacing;
            int visibleValue = _typeRow.PermissionCode;

            controlPos = SetItemVisible(visibleValue, Permission.Read, chkRead, controlPos);
            controlPos = SetItemVisible(visibleValue, Permission.FullControl, chkFullControl, controlPos);
            // Full control takes the place of Create, Modify and Delete, so those three are hidden
            // whatever the type code allows.
            if (chkFullControl.Visible)
            {
                chkCreate.Visible = false;
                chkModify.Visible = false;
                chkDelete.Visible = false;
            }
            else
            {
                controlPos = SetItemVisible(visibleValue, Permission.Create, chkCreate, controlPos);
                controlPos = SetItemVisible(visibleValue, Permission.Modify, chkModify, controlPos);
                controlPos = SetItemVisible(visibleValue, Permission.Delete, chkDelete, controlPos);
            }
            controlPos = SetItemVisible(visibleValue, Permission.View, chkView, controlPos);
            controlPos = SetItemVisible(visibleValue, Permission.Yes, chkYes, controlPos);
            controlPos = SetItemVisible(visibleValue, Permission.Own, chkOwn, controlPos);
            controlPos = SetItemVisible(visibleValue, Permission.All, chkAll, controlPos);
        }

        /// <summary>
        /// Sätter position och visibility för componentens
        /// </summary>
        private int SetItemVisible(
            int visibleValue,
            Permission permission,
            CheckBox checkBox,
            int position)
        {
            // Hidden boxes do not move the position forward, so the visible ones pack to the left.
            // For example, if only Read and View are allowed, Read goes at 305 and View at 385.
            checkBox.Visible = (((int)permission & visibleValue) == (int)permission);
            if (checkBox.Visible)
            {
                checkBox.Location = new Point(position, TopSpacing);
                position += ColumnSpacing;
            }
            return position;
        }

        private void chkRead_CheckedChanged(object sender, EventArgs e)
        {
            // Unticking Read while Full control is ticked is undone at once. The re-tick raises
            // this handler again.
            if ((!chkRead.Checked) && (chkFullControl.Checked))
            {
                chkRead.Checked = true;
            }
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkCreate_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkModify_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkDelete_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkView_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkYes_CheckedChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkOwn_CheckedChanged(object sender, EventArgs e)
        {
            // Own cannot be unticked while All is ticked; setting it back raises this handler a
            // second time.
            if ((!chkOwn.Checked) && (chkAll.Checked))
            {
                chkOwn.Checked = true;
            }
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkAll_CheckedChanged(object sender, EventArgs e)
        {
            // Ticking All ticks Own and locks it. Unticking All only unlocks Own and leaves it
            // ticked.
            if (chkAll.Checked == true)
            {
                if (!chkOwn.Checked)
                {
                    chkOwn.Checked = true;
                }
                if (chkOwn.Enabled)
                {
                    chkOwn.Enabled = false;
                }
            }
            else
            {
                if (!chkOwn.Enabled)
                {
                    chkOwn.Enabled = true;
                }
            }
            if (!_updatingData)
            {
                SetModified(true);
            }
        }

        private void chkFullControl_CheckedChanged(object sender, EventArgs e)
        {
            // Ticking Full control ticks Read and locks it, which raises Read's handler as well.
            // Unticking Full control only unlocks Read.
            if (chkFullControl.Checked == true)
            {
                if (!chkRead.Checked)
                {
                    chkRead.Checked = true;
                }
                if (chkRead.Enabled)
                {
                    chkRead.Enabled = false;
                }
            }
            else
            {
                if (!chkRead.Enabled)
                {
                    chkRead.Enabled = true;
                }
            }
            if (!_updatingData)
            {
                SetModified(true);
            }
        }



        private void SetModified(bool modified)
        {
            _modified = modified;
            // The callback runs on every call, so one click that cascades to a second box calls it
            // more than once.
            if (_ctrlPermissionRowChangedDelegate != null)
            {
                _ctrlPermissionRowChangedDelegate();
            }
        }

        #endregion

        #region Public methods & delegates
        public delegate void CtrlPermissionRowChangedDelegate();

        /// <summary>
        /// True after LoadData has added a row or after any user change since the last LoadData.
        /// </summary>
        public bool IsModified()
        {
            return _modified;
        }

        #endregion

        #region Translator

        /// <summary>
        /// Replaces the designer's placeholder texts with resource strings. Delete borrows the
        /// shared delete command text without its '&amp;' mnemonic marker.
        /// </summary>
        private void Translate()
        {
            try
            {
                chkRead.Text = OPUS.UI.Main.Properties.Resources.ResText_checkRead;
                chkCreate.Text = OPUS.UI.Main.Properties.Resources.ResText_checkCreate;                
                chkModify.Text = OPUS.UI.Main.Properties.Resources.ResText_checkModify;
                chkDelete.Text = OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", "");
                chkView.Text = OPUS.UI.Main.Properties.Resources.ResText_checkView;
                chkYes.Text = OPUS.UI.Main.Properties.Resources.ResText_checkYes;
                chkOwn.Text = OPUS.UI.Main.Properties.Resources.ctrlPermissionRow_chkOwn_Text;
                chkAll.Text = OPUS.UI.Main.Properties.Resources.ctrlPermissionRow_chkAll_Text;
                chkFullControl.Text = OPUS.UI.Main.Properties.Resources.ctrlPermissionRow_chkFullControl_Text;
            }
            catch (Exception ex)
            {
                // If a resource lookup fails, the boxes not yet translated keep their placeholder
                // text, and the error is only traced.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion
    }
}
