/*
 * A modal dialog that loads one employee row through the main web service and shows its license
 * ID, names, initials and active flag. In the University variant it also shows class, worker group
 * and ortho flag, and lets permitted users edit names, class and group. Load wraps Initialize in
 * _loadingData and then clears the Save button, which also serves as the form's dirty flag. Save
 * compares each control with the cached fields, calls the web service only when something differs,
 * then refreshes the cache and sets _updated. Closing with Save still enabled asks whether to
 * save, and answering Cancel keeps the form open.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Diagnostics;
using OPUS.UI.General;
using OPUS.Global;

using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.Main;
using static OPUS.BusinessLogic.Facade;
using System.Collections.Generic;

using OPUS.UI.DBManager;


namespace OPUS.UI.Main
{
    /// <summary> 
    /// Summary description for frmEmployeeChangeActive.
    /// </summary>
    public class frmEmployeeChangeActive : OPUS.UI.General.frmBase
    {

        /// <summary>
        /// Set while Initialize fills the controls, so the chkActive, chkOrtho, txtClass and
        /// cboGroup handlers neither change the active count nor enable Save during loading.
        /// </summary>
        private bool _loadingData;

        /// <summary>
        /// _activeEmployees is the count passed in by the caller and changes as chkActive is
        /// toggled; a _maxActiveEmployees of 0 means no limit.
        /// </summary>
        private int _employeeID, _activeEmployees, _maxActiveEmployees;
        /// <summary>
        /// Values as last loaded or saved; Save compares the trimmed control text against them to
        /// decide whether anything changed.
        /// </summary>
        private string _initials, _title, _firstName, _lastName, _employeeNo;
        /// <summary>
        /// _updated becomes true after any successful save and makes cmdClose_Click return
        /// DialogResult.OK.
        /// </summary>
        private bool _active, _updated;
        /// <summary>
        /// True when the row's EmployeeType is 7.
        /// </summary>
        private bool _ortho;
        private string _class;
        /// <summary>
        /// Remains 0 if the row has no WorkerGroup_ID column or the combo has no selected value.
        /// </summary>
        private int _workerGroupID;


        /// <summary>
        /// Filled by Translate and shown by OkToLeave.
        /// </summary>
        private string _resSaveChangesQuestion = "";

        public OpusTextBox txtInitials;
        public OpusCheckBox chkActive;
        public OpusButton cmdSave;
        public OpusButton cmdClose;
        public OpusTextBox txtLastName;
        public OpusTextBox txtID;
        public OpusTextBox txtFirstName;
        public OpusTextBox txtTitle;
        public OpusLabel lblInitials;
        public OpusLabel lblFirstName;
        public OpusLabel lblID;
        public OpusLabel lblLastName;
        public OpusLabel lblTitle;
        public OpusLabel lblNoOf;
        public OpusLabel lblActive;

        private ComboBox cboGroup;

        private TextBox txtClass;
        public OpusLabel lblGroup;
        public OpusLabel lblClass;
        public OpusCheckBox chkOrtho;
        /// <summary>
        /// Holds the web service result, with a Class column added locally by
        /// AddClassToEmployeeTable.
        /// </summary>
        private System.Data.DataSet _employeeDS;
		
		/// <summary>
		/// Only stores the counts and prepares the controls; the employee data itself is loaded in
		/// the Load handler.
		/// </summary>
		public frmEmployeeChangeActive(int employeeID, int activeEmployees, int maxActiveEmployees)
		{
			_employeeID = employeeID;
			_activeEmployees = activeEmployees;
			_maxActiveEmployees = maxActiveEmployees;
			
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			Translate();
			// Binds the group list before Load runs, so Initialize can select the employee's group
			// by WGID.
			FillcboGroup();
			SetUniversityElements();
		}

        private void SetUniversityElements()
        {
            // Names, class and group are editable only in the University variant with access
            // permission; otherwise they are disabled and read-only.
            bool showUniversityElements = false;

            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                if (permissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.PATIENT, Permission.Permission_to_access))
                    showUniversityElements = true;

            this.txtTitle.Enabled = showUniversityElements;
            this.txtFirstName.Enabled = showUniversityElements;
            this.txtLastName.Enabled = showUniversityElements;
            this.txtClass.Enabled = showUniversityElements;
            this.cboGroup.Enabled = showUniversityElements;
            this.txtTitle.ReadOnly = !showUniversityElements;
            this.txtFirstName.ReadOnly = !showUniversityElements;
            this.txtLastName.ReadOnly = !showUniversityElements;
        }

		private void frmEmployeeChangeActive_Load(object sender, EventArgs e)
		{	
			_loadingData = true;
			Initialize();
			// Needed because the initials and name TextChanged handlers have no _loadingData
			// check, and FillcboGroup's selection in the constructor also enables Save, so the
			// freshly loaded form would otherwise look modified.
			SetModified(false);
			_loadingData = false;
			
			this.chkActive.Select();
		}

		private void frmEmployeeChangeActive_FormClosing(object sender, FormClosingEventArgs e)
		{
			// OkToLeave may prompt and save; returning false cancels the close and keeps the
			// dialog open.
			if (!OkToLeave())
			{
				e.Cancel = true;
			}
		}
			
			
		private void Initialize()
		{
			try 
			{
				OpusGlobal global = OpusGlobal.Instance();

				_employeeDS = global.MainWebService.GetEmployeeDynamicByID(OPUS.Data.Main.EmployeeDataSelection.EMPLOYEE, _employeeID);

                // Returns null when the fetch returned null, which skips the whole fill below.
                _employeeDS = AddClassToEmployeeTable();

                if (_employeeDS != null)
				{
                    // Rows.Find looks the employee up by primary key value; a missing row leaves
                    // the controls at their designer defaults.
                    DataRow employeeRow = _employeeDS.Tables["Employee"].Rows.Find(_employeeID);

					if (employeeRow != null)
					{
                        // Database nulls become 0 or an empty string here, so the later
                        // comparisons in Save never see DBNull.
                        int employeeLicenseID = employeeRow["EmployeeLicenseID"] != DBNull.Value ? (int)employeeRow["EmployeeLicenseID"] : 0;
                        this.txtID.Text = employeeLicenseID.ToString(); 

                        _lastName = employeeRow["LastName"] != DBNull.Value ? (string)employeeRow["LastName"] : "";
                        this.txtLastName.Text = _lastName;

                        _firstName = employeeRow["FirstName"] != DBNull.Value ? (string)employeeRow["FirstName"] : "";
                        this.txtFirstName.Text = _firstName;

                        _title = employeeRow["Title"] != DBNull.Value ? (string)employeeRow["Title"] : "";
                        this.txtTitle.Text = _title;

                        _initials = employeeRow["Initials"] != DBNull.Value ? (string)employeeRow["Initials"] : "";
                        this.txtInitials.Text = _initials;

                        _active = (employeeRow["Active"] != DBNull.Value) ? (bool)employeeRow["Active"] : false;
                        this.chkActive.Checked = _active;

						// For example, 3 active with a limit of 5 shows "3 / 5"; with no limit (0)
						// it shows "3 / ~".
						if (_maxActiveEmployees != 0)
						{
							lblNoOf.Text = string.Format("{0} / {1}", _activeEmployees, _maxActiveEmployees);
						}
						else
						{
							lblNoOf.Text = string.Format("{0} / ~", _activeEmployees);
						}

						// An active employee can always be deactivated. An inactive one can be
						// activated only below the limit or with no limit; at 5 / 5 an inactive
						// employee's box is disabled.
						this.chkActive.Enabled = ((this.chkActive.Checked) || (_activeEmployees < _maxActiveEmployees) || (_maxActiveEmployees == 0));

                        if (employeeRow.Table.Columns.Contains("WorkerGroup_ID"))
                        {
                            // _workerGroupID is read back from the combo rather than the row, so
                            // it holds only a value the combo accepted.
                            cboGroup.SelectedValue = employeeRow["WorkerGroup_ID"];
                            if (cboGroup.SelectedValue != null)
                                _workerGroupID = (int)cboGroup.SelectedValue;
                        }

                        txtClass.Text = employeeRow["Class"] != DBNull.Value ? (string)employeeRow["Class"] : "";
                        _class = txtClass.Text.Trim();

                        _ortho = int.Parse(employeeRow["EmployeeType"].ToString()) == 7 ? true : false;
                        this.chkOrtho.Checked = _ortho;

                        // Outside the University variant the class, group and ortho controls are
                        // hidden, though their values are still loaded and compared in Save.
                        if (OpusGlobal.Instance().App.MinorType != MinorApplicationType.University)
                        {
                            this.chkOrtho.Visible = false;
                            txtClass.Visible = false;
                            cboGroup.Visible = false;
                            lblClass.Visible = false;
                            lblGroup.Visible = false;
                        }

                        _employeeNo = (string)employeeRow["EmployeeNo"];
					}
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}


		private bool Save()
		{
            // This warning appears whenever Active is unchecked at save time, even if it was
            // already unchecked on load. It defaults to No, and No returns false without saving.
            if (!chkActive.Checked)
                if(MessageBox.Show(Properties.Resources.frmEmployeeChangeActivate_Question, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) == DialogResult.No)
                    return false;
			
			bool saved = false;

			try
			{


                // The group counts as changed only when the combo has a selected value.
                if (chkActive.Checked != _active ||
                    txtInitials.Text.Trim() != _initials ||
                    chkOrtho.Checked != _ortho ||
                    txtTitle.Text.Trim() != _title ||
                    txtFirstName.Text.Trim() != _firstName ||
                    txtLastName.Text.Trim() != _lastName ||
                    (cboGroup.SelectedValue != null && _workerGroupID != (int)cboGroup.SelectedValue) ||
                    _class != txtClass.Text.Trim())
				{
					OpusGlobal global = OpusGlobal.Instance();

                    bool permissions = permissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.PATIENT, Permission.Permission_to_access);


                    // In the University variant with permission, names, class and group are
                    // written first, then the ortho flag. The cast assumes a group is selected.
                    if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University & permissions)
                    {
                        global.MainWebService.SetUniEmployeeName(_employeeID, txtTitle.Text.Trim(), txtFirstName.Text.Trim(), txtLastName.Text.Trim(), txtClass.Text.Trim(), (int)cboGroup.SelectedValue);
                        global.MainWebService.SetEmployeeOrthoStatus(_employeeID, chkOrtho.Checked);
                    }

					// Active status and initials are written in every variant.
					global.MainWebService.SetEmployeeActiveStatus(_employeeID, chkActive.Checked, txtInitials.Text.Trim());

					// The cache is refreshed only after the service calls return, so a failed call
					// leaves the old values in place and the same edits are detected as changes
					// again.
					_active = chkActive.Checked;
					_initials = txtInitials.Text.Trim();

                    _title = txtTitle.Text.Trim();
                    _firstName = txtFirstName.Text.Trim();
                    _lastName = txtLastName.Text.Trim();
                    _ortho = chkOrtho.Checked;

                    if (cboGroup.SelectedValue != null)
                        _workerGroupID = (int)cboGroup.SelectedValue;
                    _class = txtClass.Text.Trim();
                  


                    _updated = true;
					saved = true;
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
				saved = false;
			}

			return saved;
		}

		/// <summary>
		/// The Save button is disabled after the attempt whatever Save returned, so OkToLeave will
		/// not prompt again until another edit.
		/// </summary>
		private void cmdSave_Click(object sender, System.EventArgs e)
		{
			try
			{
				Save();
				SetModified(false);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Close still raises FormClosing, so OkToLeave prompts if Save is enabled at that point.
		/// </summary>
		private void cmdClose_Click(object sender, System.EventArgs e)
		{

			if (_updated)
			{
				this.DialogResult = DialogResult.OK;
			}
			else
			{
				this.DialogResult = DialogResult.Cancel;
			}
				
			
			this.Close();
		}
		
		/// <summary>
		/// Only the displayed count changes here; for example, checking the box at "4 / 5" shows "5
		/// / 5". Nothing is written until Save.
		/// </summary>
		private void chkActive_CheckedChanged(object sender, System.EventArgs e)
		{
			if (!_loadingData)
			{
				if (chkActive.Checked)
				{
					_activeEmployees++;
				}
				else
				{
					_activeEmployees--;
				}
			
				if (_maxActiveEmployees != 0)
				{
					lblNoOf.Text = string.Format("{0} / {1}", _activeEmployees, _maxActiveEmployees);
				}
				else
				{
					lblNoOf.Text = string.Format("{0} / ~", _activeEmployees);
				}

				SetModified(true);
			}
		}


		private void chkOrtho_CheckedChanged(object sender, System.EventArgs e)
        {
            if (!_loadingData)
                SetModified(true);
		}

		/// <summary>
		/// This handler and the title and name handlers below run even while _loadingData is set;
		/// Load clears the resulting state with SetModified(false).
		/// </summary>
		private void txtInitials_TextChanged(object sender, System.EventArgs e)
		{
			SetModified(true);	
		}

		private void txtTitle_TextChanged(object sender, System.EventArgs e)
		{
			SetModified(true);
		}

		private void txtFirstName_TextChanged(object sender, System.EventArgs e)
		{
			SetModified(true);
		}

		private void txtLastName_TextChanged(object sender, System.EventArgs e)
		{
			SetModified(true);
		}

		
		/// <summary>
		/// Yes leaves only if Save succeeds, No leaves and discards the edits, and any other answer
		/// keeps the form open. With Save disabled the user is not asked.
		/// </summary>
		private bool OkToLeave()
		{
			bool okToLeave = true;

			try
			{
				if (cmdSave.Enabled)
				{
					DialogResult dlgResult = UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);
					if (dlgResult == DialogResult.Yes)
					{
						okToLeave = Save();
					}
					else if (dlgResult != DialogResult.No)
					{
						okToLeave = false;
					}
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}

			return okToLeave;
		}

		/// <summary>
		/// cmdSave.Enabled is the only dirty flag the form keeps; OkToLeave reads it back.
		/// </summary>
		private void SetModified(bool modified)
		{
			cmdSave.Enabled = modified;
		}


		/// <summary>
		/// Exceptions are only traced, so any text set before the failure keeps its designer value.
		/// </summary>
		public override void Translate()
		{
			try
			{
				this.Text = Properties.Resources.frmEmployeeChangeActive_Text;
				chkActive.Text = General.Properties.Resources.ResText_Active;
                this.toolTip.SetToolTip(this.cmdSave, General.Properties.Resources.cmdSave_Text);
				cmdClose.Text = General.Properties.Resources.cmdClose_Text;
				lblInitials.Text = UI.Main.Properties.Resources.frmEmployeeChangeActive_lblInitials_Text;
				lblFirstName.Text = UI.Main.Properties.Resources.frmEmployeeArchive_lblFirstName_Text;
				lblID.Text = UI.Main.Properties.Resources.frmEmployeeChangeActive_lblID_Text;
				lblLastName.Text = UI.Main.Properties.Resources.frmEmployeeArchive_lblLastName_Text;
				lblTitle.Text = UI.Main.Properties.Resources.frmEmployeeArchive_lblTitle_Text;
                lblActive.Text = UI.Main.Properties.Resources.frmEmployeeArchive_lblActive_Text;
                this.lblGroup.Text = Properties.Resources.frmEmployeeArchive_lblGroup;
                this.lblClass.Text = Properties.Resources.frmEmployeeArchive_lblClass;
                this.chkOrtho.Text = Properties.Resources.frmEmployeeArchive_chkOrtho;

                // The resource stores the two characters backslash and n; they are turned into
                // real line breaks for the message box.
                _resSaveChangesQuestion = General.Properties.Resources.ResText_SaveChanges.Replace(@"\n", "\n");


			}
			catch (System.Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}

        /// <summary>
        /// Binds WkrGroupName as the display text and WGID as the value. Preselecting the first row
        /// gives the combo a selection even when the row has no WorkerGroup_ID.
        /// </summary>
        private void FillcboGroup()
        {
            DataSet ds = EmployeeManagement.GetWorkerGroups(-1);

            cboGroup.DataSource = ds.Tables[0];
            cboGroup.DisplayMember = "WkrGroupName";
            cboGroup.ValueMember = "WGID";
            if (ds.Tables[0].Rows.Count > 0)
                cboGroup.SelectedIndex = 0;
        }

        /// <summary>
        /// Temporarily add the Class parameter to the Employee table.
        /// </summary>
        private DataSet AddClassToEmployeeTable()
        {
            // A null dataset is passed straight back, so Initialize's null check covers both
            // calls.
            if (_employeeDS == null)
                return null;

            // Temporarily add the Class parameter to the Employee table.
            _employeeDS.Tables["Employee"].Columns.Add("Class");

            // Get the Class from StudentActor.
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", _employeeID));
            // Class is read directly from the StudentActor table by a parameterized query, not
            // through the web service.
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT Class FROM StudentActor WHERE ActorID=@ActorID", null, parameters, null, 30, CommandType.Text);

            // Add the Class parameter to the Employee table.
            if (ds.Tables[0].Rows.Count > 0)
            {
                // Writes into the first row of the Employee table. When no StudentActor row
                // exists, Class stays DBNull, which Initialize shows as an empty string.
                _employeeDS.Tables["Employee"].Rows[0]["CLass"] = ds.Tables[0].Rows[0][0];
            }

            return _employeeDS;
        }


        private void txtClass_TextChanged(object sender, EventArgs e)
        {
            // Guarded like chkOrtho, so setting Class during Initialize does not enable Save.
            if (!_loadingData)
                SetModified(true);
        }

        private void cboGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Covers the selection made by Initialize; the earlier selection made in the
            // constructor is cleared by Load's SetModified(false).
            if (!_loadingData)
                SetModified(true);
        }


        #region Windows Form Designer generated code
		/// <summary>
		/// Required method for Windows Form Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEmployeeChangeActive));
            this.txtInitials = new OPUS.UI.General.OpusTextBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.txtLastName = new OPUS.UI.General.OpusTextBox();
            this.txtID = new OPUS.UI.General.OpusTextBox();
            this.txtFirstName = new OPUS.UI.General.OpusTextBox();
            this.txtTitle = new OPUS.UI.General.OpusTextBox();
            this.lblInitials = new OPUS.UI.General.OpusLabel();
            this.lblFirstName = new OPUS.UI.General.OpusLabel();
            this.lblID = new OPUS.UI.General.OpusLabel();
            this.lblLastName = new OPUS.UI.General.OpusLabel();
            this.lblTitle = new OPUS.UI.General.OpusLabel();
            this.lblNoOf = new OPUS.UI.General.OpusLabel();
            this.lblActive = new OPUS.UI.General.OpusLabel();
            this.cboGroup = new System.Windows.Forms.ComboBox();
            this.txtClass = new System.Windows.Forms.TextBox();
            this.lblGroup = new OPUS.UI.General.OpusLabel();
            this.lblClass = new OPUS.UI.General.OpusLabel();
            this.chkOrtho = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // txtInitials
            // 
            this.txtInitials.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.txtInitials.BackColor = System.Drawing.SystemColors.Window;
            this.txtInitials.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.String);
            this.txtInitials.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtInitials.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtInitials.Location = new System.Drawing.Point(164, 105);
            this.txtInitials.MaxLength = 6;
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.Name = "txtInitials";
            this.txtInitials.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtInitials.Size = new System.Drawing.Size(53, 20);
            this.txtInitials.TabIndex = 26;
            this.txtInitials.TextChanged += new System.EventHandler(this.txtInitials_TextChanged);
            // 
            // chkActive
            // 
            this.chkActive.Cursor = System.Windows.Forms.Cursors.Default;
            this.chkActive.DockingControl = null;
            this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkActive.ForeColor = System.Drawing.SystemColors.ControlText;
            this.chkActive.Location = new System.Drawing.Point(12, 160);
            this.chkActive.Name = "chkActive";
            this.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkActive.Size = new System.Drawing.Size(88, 17);
            this.chkActive.TabIndex = 27;
            this.chkActive.Text = "&Active";
            this.chkActive.UseVisualStyleBackColor = false;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // cmdSave
            // 
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.Location = new System.Drawing.Point(154, 191);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSave.Size = new System.Drawing.Size(74, 23);
            this.cmdSave.TabIndex = 29;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.Location = new System.Drawing.Point(234, 191);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdClose.Size = new System.Drawing.Size(74, 23);
            this.cmdClose.TabIndex = 30;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // txtLastName
            // 
            this.txtLastName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.txtLastName.BackColor = System.Drawing.SystemColors.Control;
            this.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.String);
            this.txtLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtLastName.Location = new System.Drawing.Point(12, 65);
            this.txtLastName.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.ReadOnly = true;
            this.txtLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtLastName.Size = new System.Drawing.Size(144, 20);
            this.txtLastName.TabIndex = 23;
            this.txtLastName.TextChanged += new System.EventHandler(this.txtLastName_TextChanged);
            // 
            // txtID
            // 
            this.txtID.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtID, true);
            this.txtID.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.txtID.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtID, OPUS.UI.General.FieldType.String);
            this.txtID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtID.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtID.Location = new System.Drawing.Point(12, 25);
            this.txtID.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtID, 0);
            this.errorProvider.SetMinSize(this.txtID, 0);
            this.txtID.Name = "txtID";
            this.txtID.ReadOnly = true;
            this.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtID.Size = new System.Drawing.Size(80, 20);
            this.txtID.TabIndex = 20;
            this.txtID.TabStop = false;
            // 
            // txtFirstName
            // 
            this.txtFirstName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.txtFirstName.BackColor = System.Drawing.SystemColors.Control;
            this.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.String);
            this.txtFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtFirstName.Location = new System.Drawing.Point(164, 65);
            this.txtFirstName.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.ReadOnly = true;
            this.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtFirstName.Size = new System.Drawing.Size(144, 20);
            this.txtFirstName.TabIndex = 24;
            this.txtFirstName.TextChanged += new System.EventHandler(this.txtFirstName_TextChanged);
            // 
            // txtTitle
            // 
            this.txtTitle.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.txtTitle.BackColor = System.Drawing.SystemColors.Control;
            this.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.String);
            this.txtTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtTitle.Location = new System.Drawing.Point(12, 105);
            this.txtTitle.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.Name = "txtTitle";
            this.txtTitle.ReadOnly = true;
            this.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTitle.Size = new System.Drawing.Size(144, 20);
            this.txtTitle.TabIndex = 25;
            this.txtTitle.TextChanged += new System.EventHandler(this.txtTitle_TextChanged);
            // 
            // lblInitials
            // 
            this.lblInitials.BorderColor = System.Drawing.Color.Black;
            this.lblInitials.BorderWidth = 1;
            this.lblInitials.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblInitials.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblInitials.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblInitials.Location = new System.Drawing.Point(164, 89);
            this.lblInitials.Name = "lblInitials";
            this.lblInitials.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblInitials.Size = new System.Drawing.Size(80, 17);
            this.lblInitials.TabIndex = 39;
            this.lblInitials.Text = "Initials";
            // 
            // lblFirstName
            // 
            this.lblFirstName.BorderColor = System.Drawing.Color.Black;
            this.lblFirstName.BorderWidth = 1;
            this.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFirstName.Location = new System.Drawing.Point(164, 49);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFirstName.Size = new System.Drawing.Size(80, 17);
            this.lblFirstName.TabIndex = 36;
            this.lblFirstName.Text = "Firstname";
            // 
            // lblID
            // 
            this.lblID.BorderColor = System.Drawing.Color.Black;
            this.lblID.BorderWidth = 1;
            this.lblID.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblID.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblID.Location = new System.Drawing.Point(12, 9);
            this.lblID.Name = "lblID";
            this.lblID.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblID.Size = new System.Drawing.Size(80, 17);
            this.lblID.TabIndex = 32;
            this.lblID.Text = "ID";
            // 
            // lblLastName
            // 
            this.lblLastName.BorderColor = System.Drawing.Color.Black;
            this.lblLastName.BorderWidth = 1;
            this.lblLastName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLastName.Location = new System.Drawing.Point(12, 49);
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblLastName.Size = new System.Drawing.Size(80, 17);
            this.lblLastName.TabIndex = 35;
            this.lblLastName.Text = "Lastname";
            // 
            // lblTitle
            // 
            this.lblTitle.BorderColor = System.Drawing.Color.Black;
            this.lblTitle.BorderWidth = 1;
            this.lblTitle.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTitle.Location = new System.Drawing.Point(12, 89);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTitle.Size = new System.Drawing.Size(80, 17);
            this.lblTitle.TabIndex = 37;
            this.lblTitle.Text = "Title";
            // 
            // lblNoOf
            // 
            this.lblNoOf.BorderColor = System.Drawing.Color.Black;
            this.lblNoOf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblNoOf.BorderWidth = 1;
            this.lblNoOf.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblNoOf.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNoOf.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblNoOf.Location = new System.Drawing.Point(226, 160);
            this.lblNoOf.Name = "lblNoOf";
            this.lblNoOf.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblNoOf.Size = new System.Drawing.Size(81, 17);
            this.lblNoOf.TabIndex = 50;
            this.lblNoOf.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblActive
            // 
            this.lblActive.BorderColor = System.Drawing.Color.Black;
            this.lblActive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblActive.BorderWidth = 1;
            this.lblActive.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblActive.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblActive.Location = new System.Drawing.Point(98, 160);
            this.lblActive.Name = "lblActive";
            this.lblActive.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblActive.Size = new System.Drawing.Size(129, 17);
            this.lblActive.TabIndex = 49;
            this.lblActive.Text = "Active / Max employees: ";
            this.lblActive.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // cboGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboGroup, true);
            this.cboGroup.Enabled = false;
            this.errorProvider.SetFieldType(this.cboGroup, OPUS.UI.General.FieldType.String);
            this.cboGroup.FormattingEnabled = true;
            this.cboGroup.Location = new System.Drawing.Point(98, 25);
            this.errorProvider.SetMaxSize(this.cboGroup, 0);
            this.errorProvider.SetMinSize(this.cboGroup, 0);
            this.cboGroup.Name = "cboGroup";
            this.cboGroup.Size = new System.Drawing.Size(121, 21);
            this.cboGroup.TabIndex = 51;
            this.cboGroup.SelectedIndexChanged += new System.EventHandler(this.cboGroup_SelectedIndexChanged);
            // 
            // txtClass
            // 
            this.errorProvider.SetAllowEmpty(this.txtClass, true);
            this.errorProvider.SetFieldType(this.txtClass, OPUS.UI.General.FieldType.String);
            this.txtClass.Location = new System.Drawing.Point(225, 25);
            this.errorProvider.SetMaxSize(this.txtClass, 0);
            this.errorProvider.SetMinSize(this.txtClass, 0);
            this.txtClass.Name = "txtClass";
            this.txtClass.Size = new System.Drawing.Size(81, 20);
            this.txtClass.TabIndex = 53;
            this.txtClass.TextChanged += new System.EventHandler(this.txtClass_TextChanged);
            // 
            // lblGroup
            // 
            this.lblGroup.BorderColor = System.Drawing.Color.Black;
            this.lblGroup.BorderWidth = 1;
            this.lblGroup.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblGroup.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblGroup.Location = new System.Drawing.Point(105, 5);
            this.lblGroup.Name = "lblGroup";
            this.lblGroup.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblGroup.Size = new System.Drawing.Size(112, 17);
            this.lblGroup.TabIndex = 55;
            this.lblGroup.Text = "Group";
            // 
            // lblClass
            // 
            this.lblClass.BorderColor = System.Drawing.Color.Black;
            this.lblClass.BorderWidth = 1;
            this.lblClass.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblClass.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblClass.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblClass.Location = new System.Drawing.Point(223, 5);
            this.lblClass.Name = "lblClass";
            this.lblClass.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblClass.Size = new System.Drawing.Size(80, 17);
            this.lblClass.TabIndex = 56;
            this.lblClass.Text = "Class";
            // 
            // chkOrtho
            // 
            this.chkOrtho.Cursor = System.Windows.Forms.Cursors.Default;
            this.chkOrtho.DockingControl = null;
            this.chkOrtho.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkOrtho.ForeColor = System.Drawing.SystemColors.ControlText;
            this.chkOrtho.Location = new System.Drawing.Point(12, 131);
            this.chkOrtho.Name = "chkOrtho";
            this.chkOrtho.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkOrtho.Size = new System.Drawing.Size(144, 23);
            this.chkOrtho.TabIndex = 57;
            this.chkOrtho.Text = "Ortho";
            this.chkOrtho.UseVisualStyleBackColor = false;
            this.chkOrtho.CheckedChanged += new System.EventHandler(this.chkOrtho_CheckedChanged);
            // 
            // frmEmployeeChangeActive
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(319, 219);
            this.Controls.Add(this.chkOrtho);
            this.Controls.Add(this.lblClass);
            this.Controls.Add(this.lblGroup);
            this.Controls.Add(this.txtClass);
            this.Controls.Add(this.cboGroup);
            this.Controls.Add(this.lblNoOf);
            this.Controls.Add(this.lblActive);
            this.Controls.Add(this.txtInitials);
            this.Controls.Add(this.chkActive);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.txtLastName);
            this.Controls.Add(this.txtID);
            this.Controls.Add(this.txtFirstName);
            this.Controls.Add(this.txtTitle);
            this.Controls.Add(this.lblInitials);
            this.Controls.Add(this.lblFirstName);
            this.Controls.Add(this.lblID);
            this.Controls.Add(this.lblLastName);
            this.Controls.Add(this.lblTitle);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEmployeeChangeActive";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Edit status";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmEmployeeChangeActive_FormClosing);
            this.Load += new System.EventHandler(this.frmEmployeeChangeActive_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
		#endregion
	}

}
