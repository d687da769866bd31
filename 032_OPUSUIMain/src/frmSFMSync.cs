/*
 * Shows, on two tabs, the users, businesses and employees that the SFM controller reports as still
 * pending a sync and those already synchronized, and runs the sync on request. The constructor
 * fills six lists through GetData and GetDataExisting, then DisplayData rebuilds the grid columns,
 * binds each list and writes the counts. cmdSync_Click makes sure the controller is active (asking
 * for one login if needed), syncs, unbinds all six grids, reloads both sets and displays them
 * again. The lists are the state shared by loading and display, so loading must come before
 * DisplayData.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.BusinessLogic.Controllers;
using OPUS.DataAccess.Main;
using OPUS.Global;


namespace OPUS.UI.Main
{
    public partial class frmSFMSync : frmBase
    {
        /// <summary>
        /// Row wrapper whose only property, Text, is what every grid column binds to through
        /// DataPropertyName "Text".
        /// </summary>
        private class SfmSyncItem
        {
            public string Text { get; set; }
        }

        /// <summary>
        /// Pending lists, cleared and refilled by GetData; their combined count decides whether
        /// Sync is enabled and whether a finished sync counts as complete.
        /// </summary>
        private List<SfmSyncItem> _user = new List<SfmSyncItem>();
        private List<SfmSyncItem> _business = new List<SfmSyncItem>();
        private List<SfmSyncItem> _employee = new List<SfmSyncItem>();

        /// <summary>
        /// Already synchronized lists, refilled by GetDataExisting and shown only on the second
        /// tab.
        /// </summary>
        private List<SfmSyncItem> _userExisting = new List<SfmSyncItem>();
        private List<SfmSyncItem> _businessExisting = new List<SfmSyncItem>();
        private List<SfmSyncItem> _employeeExisting = new List<SfmSyncItem>();

        private SfmFetcher _fetcher = new SfmFetcher();
        /// <summary>
        /// One controller answers both data queries, the session check, the sync and its follow-up
        /// calls.
        /// </summary>
        private SfmController _sfmController = OpusGlobal.Instance().GetSfmController(null, null);
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();

        /// <summary>
        /// Order matters here: Translate needs the controls created by InitializeComponent, and
        /// DisplayData reads the lists the two loads fill. Because data is fetched here, an
        /// exception from the controller propagates out of form construction.
        /// </summary>
        public frmSFMSync()
        {
            InitializeComponent();
            Translate();

            GetData();
            GetDataExisting();
            DisplayData();
        }

        /// <summary>
        /// Column headers set here are replaced when SetUpColumns recreates the columns, but it
        /// uses the same frmSFMSync_Name resource, so the text shown is the same.
        /// </summary>
        private void Translate()
        {
            Text = Resources.frmSFMSync_Title;
            tabPage1.Text = Resources.frmSFMSync_lblInfo;
            lblUser.Text = OPUS.UI.General.Properties.Resources.ResText_User;
            lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
            lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee;
            cmdSync.Text = Resources.frmSFMSync_cmdSync;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            colDescriptionUser.HeaderText = Resources.frmSFMSync_Name;
            colDescriptionBusiness.HeaderText = Resources.frmSFMSync_Name;
            colDescriptionEmployee.HeaderText = Resources.frmSFMSync_Name;
            tabPage2.Text = Resources.frmSFMSync_lblInfoExisting;
            lblUserExisting.Text = OPUS.UI.General.Properties.Resources.ResText_User;
            lblBusinessExisting.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
            lblEmployeeExisting.Text = OPUS.UI.General.Properties.Resources.ResText_Employee;
            colDescriptionUserExisting.HeaderText = Resources.frmSFMSync_Name;
            colDescriptionBusinessExisting.HeaderText = Resources.frmSFMSync_Name;
            colDescriptionEmployeeExisting.HeaderText = Resources.frmSFMSync_Name;
        }

        /// <summary>
        /// Columns are cleared and recreated on each call, so calling this again after a sync does
        /// not add extra columns.
        /// </summary>
        private void DisplayData()
        {
            SetUpColumns();

            dgvUser.DataSource = _user;
            dgvBusiness.DataSource = _business;
            dgvEmployee.DataSource = _employee;

            // Counts come from the lists, not from the grid rows; three pending users give the
            // count resource text followed by ": 3".
            lblUserCount.Text = Resources.frmSFMSync_Count + ": " + _user.Count;
            lblBusinessCount.Text = Resources.frmSFMSync_Count + ": " + _business.Count;
            lblEmployeeCount.Text = Resources.frmSFMSync_Count + ": " + _employee.Count;

            dgvUserExisting.DataSource = _userExisting;
            dgvBusinessExisting.DataSource = _businessExisting;
            dgvEmployeeExisting.DataSource = _employeeExisting;

            lblUserExistingCount.Text = Resources.frmSFMSync_Count + ": " + _userExisting.Count;
            lblBusinessExistingCount.Text = Resources.frmSFMSync_Count + ": " + _businessExisting.Count;
            lblEmployeeExistingCount.Text = Resources.frmSFMSync_Count + ": " + _employeeExisting.Count;

            // Sync is enabled only when something is pending; for example 0 users, 2 businesses
            // and 0 employees give 2 > 0, so the button is enabled, while all zeros leave it
            // disabled.
            cmdSync.Enabled = _user.Count + _business.Count + _employee.Count > 0;
        }

        /// <summary>
        /// Appends without clearing, so callers clear the target first; an empty table adds
        /// nothing. A missing column throws, and the string cast throws on DBNull or on any
        /// non-string value.
        /// </summary>
        private void Populate(DataTable table, List<SfmSyncItem> target, string columnName)
        {
            foreach (DataRow row in table.Rows)
            {
                target.Add(new SfmSyncItem { Text = (string)row[columnName] });
            }
        }

        /// <summary>
        /// A table missing from the data set leaves its list empty. Users are read from FullName,
        /// businesses and employees from DisplayedName.
        /// </summary>
        private void GetData()
        {
            _user.Clear(); _business.Clear(); _employee.Clear();

            DataSet dataSetToSync = _sfmController.GetDataToSync();

            if (dataSetToSync.Tables.Contains("User"))
            {
                Populate(dataSetToSync.Tables["User"], _user, "FullName");
            }
            if (dataSetToSync.Tables.Contains("Business"))
            {
                Populate(dataSetToSync.Tables["Business"], _business, "DisplayedName");
            }
            if (dataSetToSync.Tables.Contains("Employee"))
            {
                Populate(dataSetToSync.Tables["Employee"], _employee, "DisplayedName");
            }
        }

        /// <summary>
        /// Same table and column names as GetData, applied to the data already synchronized.
        /// </summary>
        private void GetDataExisting()
        {
            _userExisting.Clear();
            _businessExisting.Clear();
            _employeeExisting.Clear();

            DataSet dataSetExisting = _sfmController.GetDataExisting();

            if (dataSetExisting.Tables.Contains("User"))
            {
                Populate(dataSetExisting.Tables["User"], _userExisting, "FullName");
            }
            if (dataSetExisting.Tables.Contains("Business"))
            {
                Populate(dataSetExisting.Tables["Business"], _businessExisting, "DisplayedName");
            }
            if (dataSetExisting.Tables.Contains("Employee"))
            {
                Populate(dataSetExisting.Tables["Employee"], _employeeExisting, "DisplayedName");
            }
        }

        /// <summary>
        /// Both buttons are disabled for the run so that a second sync cannot start and the form
        /// cannot close partway through.
        /// </summary>
        private void cmdSync_Click(object sender, EventArgs e)
        {
            cmdSync.Enabled = false;
            cmdClose.Enabled = false;

            // Without an active session the user is told to log in and one login is attempted; if
            // the controller is still inactive, both buttons are re-enabled and nothing is
            // reloaded.
            if (!_sfmController.IsActive())
            {
                UserMessage.ShowInformation(Resources.frmSFMSync_LoginAdmin);
                _opusGlobal.LoginSFM(null, null);
                if (!_sfmController.IsActive())
                {
                    cmdSync.Enabled = true; cmdClose.Enabled = true;
                    return;
                }
            }
            if (_sfmController.IsActive())
            {
                _sfmController.SFMSync();
                _sfmController.RefreshSfmProviders();
            }

            // The lists keep the same instances while they are cleared and refilled, so unbinding
            // here makes DisplayData's assignment a real rebinding that shows the new contents.
            dgvUser.DataSource = null;
            dgvBusiness.DataSource = null;
            dgvEmployee.DataSource = null;
            dgvUserExisting.DataSource = null;
            dgvBusinessExisting.DataSource = null;
            dgvEmployeeExisting.DataSource = null;
            GetData();
            GetDataExisting();
            DisplayData();
            // Sync's enabled state is left to DisplayData, which enables it only if items are
            // still pending.
            cmdClose.Enabled = true;

            // The run counts as complete only when no pending item remains, and only then is
            // SyncOk called; any leftover item leads to the other message instead.
            if (_user.Count == 0 && _business.Count == 0 && _employee.Count == 0)
            {
                _sfmController.SyncOk();
                UserMessage.ShowInformation(Resources.frmSFMSync_SyncDone);
            }
            else
            {
                UserMessage.ShowInformation(Resources.frmSFMSync_SyncDoneCheckLogfile);
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Each of the six grids gets exactly one text column, bound to Text and 268 wide, matching
        /// the designer's single column per grid.
        /// </summary>
        private void SetUpColumns()
        {
            dgvUser.Columns.Clear();
            DataGridViewColumn columnArchiveCode = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "colDescriptionUser",
                Visible = true,
                Width = 268
            };

            dgvUser.Columns.Add(columnArchiveCode);

            dgvBusiness.Columns.Clear();
            DataGridViewColumn columnBusinessCode = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "colDescriptionBusiness",
                Visible = true,
                Width = 268
            };

            dgvBusiness.Columns.Add(columnBusinessCode);

            dgvEmployee.Columns.Clear();
            DataGridViewColumn columnEmployeeCode = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "colDescriptionEmployee",
                Visible = true,
                Width = 268
            };

            dgvEmployee.Columns.Add(columnEmployeeCode);

            dgvUserExisting.Columns.Clear();
            DataGridViewColumn columnArchiveCodeExisting = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "colDescriptionUserExisting",
                Visible = true,
                Width = 268
            };

            dgvUserExisting.Columns.Add(columnArchiveCodeExisting);

            dgvBusinessExisting.Columns.Clear();
            DataGridViewColumn columnBusinessCodeExisting = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "dgvBusinessExisting",
                Visible = true,
                Width = 268
            };

            dgvBusinessExisting.Columns.Add(columnBusinessCodeExisting);


            dgvEmployeeExisting.Columns.Clear();
            DataGridViewColumn columnEmployeeCodeExisting = new DataGridViewTextBoxColumn
            {
                HeaderText = Resources.frmSFMSync_Name,
                DataPropertyName = "Text",
                Name = "dgvEmployeeExisting",
                Visible = true,
                Width = 268
            };

            dgvEmployeeExisting.Columns.Add(columnEmployeeCodeExisting);
        }

    }
}
