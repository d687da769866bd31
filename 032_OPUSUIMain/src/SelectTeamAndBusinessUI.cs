/*
 * Loads an employee's office, teams and businesses from the main web service and lets the user
 * pick one team and one business, showing the dialog only when there is a real choice. The
 * constructor creates the form, fetches the data set and calls ShowData, which fills the form's
 * labels, radio buttons or combo box and reports whether there are several teams or several
 * businesses. Display then either shows the form modally and reads the choice back on OK, or reads
 * the preset defaults straight away and returns OK. SetSelectedTeamAndBusiness turns the control
 * state into SelectedTeamID and SelectedBusinessID, using 0 when a group is disabled.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.BusinessLogic;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Class controlling the business objects in the choose team/choose location opening dialog.
    /// </summary>
    public class SelectTeamAndBusinessUI : BaseUI
    {
        #region Variables
        /// <summary>
        /// Form whose controls ShowData fills and SetSelectedTeamAndBusiness reads; reached through
        /// the frmActivateEmployee property.
        /// </summary>
        private frmSelectTeamAndBusiness _frmSelectTeamAndBusiness;
        /// <summary>
        /// Set once in the constructor: true when there are two or more teams or two or more
        /// businesses, which makes Display show the form.
        /// </summary>
        private bool _display;
        private DataSet _dsEmployee;
        /// <summary>
        /// Employee's child rows from the "Team" relation, kept from ShowData.
        /// </summary>
        private DataRow[] _drTeamArray;
        private DataRow[] _drBusinessArray;
        /// <summary>
        /// Both selected IDs stay 0 until SetSelectedTeamAndBusiness runs; 0 is also what it stores
        /// when the employee has no team or business.
        /// </summary>
        private int _selectedTeamID;
        private int _selectedBusinessID;
        private int _employeeID = -1;
        #endregion

        #region Constructors
        /// <summary>
        /// Initializes a new instance of SelectTeamAndBusinessUI class.
        /// </summary>
        /// <param name="employeeID">Employee ID</param>
        /// <param name="officeID">Office ID</param>
        public SelectTeamAndBusinessUI(int employeeID, int officeID)
        {
            // The form must exist before ShowData runs, because ShowData writes into its controls.
            this.frmActivateEmployee = new frmSelectTeamAndBusiness(this);
            this._employeeID = employeeID;
            // The returned data set must hold Office, Employee and Business tables and relations
            // named "Team" and "Business" from Employee, as ShowData reads them.
            this._dsEmployee = OpusGlobal.Instance().MainWebService.GetEmployeeToActivate(employeeID, officeID, "*Slutat*");

            bool teams = false;
            bool businesses = false;
            // The initial false values are overwritten, since ShowData assigns both out
            // parameters.
            this.ShowData(out teams, out businesses);

            // Both flags are already computed, so the non-short-circuit | gives the same result as
            // ||. Example: one team and three businesses gives teams false, businesses true, so
            // the dialog is shown.
            if (teams | businesses)
                _display = true;
            else
                _display = false;
        }
        #endregion

        #region Method
        /// <summary>
        /// Display the dialog window where the user can choose user team and location.
        /// </summary>
        /// <returns>The result of the dialog window, or OK if no dialog window was needed. If OK is returned, the user has chosen team and location.</returns>
        public DialogResult Display()
        {
            try
            {
                // Temporary the return value is None.
                DialogResult result = DialogResult.None;

                OpusGlobal global = OpusGlobal.Instance();

                // If employee has more than one team or business, show the dialog window.
                if (_display)
                {
                    // Pausing around ShowDialog keeps the time the modal dialog waits for the user
                    // out of the performance measurement.
                    OPUS.BusinessLogic.PerformanceLogger.Instance.PauseMeasurement();

                    // Display dialog window.
                    result = this.frmActivateEmployee.ShowDialog();

                    OPUS.BusinessLogic.PerformanceLogger.Instance.ResumeMeasurement();

                    // The choice is read only on OK; on Cancel or any other result the selected
                    // IDs keep their earlier values, 0 on a fresh instance.
                    if (result == DialogResult.OK)
                        // Get selected team and business.
                        SetSelectedTeamAndBusiness();
                }
                else
                {
                    // Get selected team and business.
                    SetSelectedTeamAndBusiness();
                    // Display no dialog window return value is OK.
                    result = DialogResult.OK;
                }
                // Without the dialog, the selection comes from the defaults ShowData set: the
                // first or active team and business radio button, or the combo box value.
                return result;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        #endregion

        #region Properties
        /// <summary>
        /// Reference to the select team and business objects form.
        /// </summary>
        protected internal frmSelectTeamAndBusiness frmActivateEmployee
        {
            get { return this._frmSelectTeamAndBusiness; }
            set { this._frmSelectTeamAndBusiness = value; }
        }

        /// <summary>
        /// Gets or sets the data set containing the data from the database.
        /// </summary>
        protected internal DataSet dsEmployee
        {
            // Setting a new data set does not refill the form; ShowData has already run from the
            // constructor.
            get { return this._dsEmployee; }
            set { this._dsEmployee = value; }
        }

        /// <summary>
        /// Gets or sets the employee ID.
        /// </summary>
        protected internal int EmployeeID
        {
            get { return this._employeeID; }
            set { this._employeeID = value; }
        }

        /// <summary>
        /// Gets or sets the selected team ID.
        /// </summary>
        public int SelectedTeamID
        {
            // A value set here is overwritten by the next call to SetSelectedTeamAndBusiness.
            get { return this._selectedTeamID; }
            set { this._selectedTeamID = value; }
        }

        /// <summary>
        /// Gets or sets the selected business ID.
        /// </summary>
        public int SelectedBusinessID
        {
            get { return this._selectedBusinessID; }
            set { this._selectedBusinessID = value; }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Gets the selected team and business from the form.
        /// </summary>
        protected internal void SetSelectedTeamAndBusiness()
        {
            // Team
            if (this.frmActivateEmployee.grpTeam.Enabled)
            {
                // Buttons are tested in order 1 to 5 and the first checked one wins. Tag holds the
                // TeamID boxed from the data row, so the cast needs an Int32 column. If none is
                // checked, the previous value stays.
                if (this.frmActivateEmployee.optTeam1.Checked)
                    _selectedTeamID = (int)this.frmActivateEmployee.optTeam1.Tag;
                else if (this.frmActivateEmployee.optTeam2.Checked)
                    _selectedTeamID = (int)this.frmActivateEmployee.optTeam2.Tag;
                else if (this.frmActivateEmployee.optTeam3.Checked)
                    _selectedTeamID = (int)this.frmActivateEmployee.optTeam3.Tag;
                else if (this.frmActivateEmployee.optTeam4.Checked)
                    _selectedTeamID = (int)this.frmActivateEmployee.optTeam4.Tag;
                else if (this.frmActivateEmployee.optTeam5.Checked)
                    _selectedTeamID = (int)this.frmActivateEmployee.optTeam5.Tag;
            }
            else
            {
                // The employee hasn't got a team.
                _selectedTeamID = 0;
            }

            // Business
            if (this.frmActivateEmployee.grpBusiness.Enabled)
            {
                // This threshold pairs with ShowData, which binds the combo box only when the
                // employee has more than five business rows; otherwise the radio buttons hold the
                // choices.
                if (this.frmActivateEmployee.cboBusiness.Items.Count > 5)
                {
                    // SelectedIndex is -1 when nothing is selected, for example when the active
                    // business was not found in the list; the previous business ID then stays.
                    // SelectedValue is the ActorID because of the ValueMember set in ShowData.
                    if (this.frmActivateEmployee.cboBusiness.SelectedIndex != -1)
                        _selectedBusinessID = (int)this.frmActivateEmployee.cboBusiness.SelectedValue;
                }
                else if (this.frmActivateEmployee.optBusiness1.Checked)
                    _selectedBusinessID = (int)this.frmActivateEmployee.optBusiness1.Tag;
                else if (this.frmActivateEmployee.optBusiness2.Checked)
                    _selectedBusinessID = (int)this.frmActivateEmployee.optBusiness2.Tag;
                else if (this.frmActivateEmployee.optBusiness3.Checked)
                    _selectedBusinessID = (int)this.frmActivateEmployee.optBusiness3.Tag;
                else if (this.frmActivateEmployee.optBusiness4.Checked)
                    _selectedBusinessID = (int)this.frmActivateEmployee.optBusiness4.Tag;
                else if (this.frmActivateEmployee.optBusiness5.Checked)
                    _selectedBusinessID = (int)this.frmActivateEmployee.optBusiness5.Tag;
            }
            else
            {
                // The employee hasn't got a business.
                _selectedBusinessID = 0;
            }

            // Only the business ID is logged, not the team ID.
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("SelectTeamAndBusinessUI", "Selected business id = " + _selectedBusinessID.ToString(), "SetSelectedTeamAndBusiness");
        }

        /// <summary>
        /// Shows the data from the database in the form.
        /// </summary>
        /// <param name="teams">A boolean showing if there is more than one team.</param>
        /// <param name="businesses">A boolean showing if there is more than one business.</param>
        private void ShowData(out bool teams, out bool businesses)
        {
            // Both out parameters get a value up front, so every return path leaves them assigned.
            teams = false;
            businesses = false;

            // Office
            if (this._dsEmployee.Tables["Office"].Rows.Count > 0)
            {
                // Only the first Office row is shown.
                DataRow drOffice = this._dsEmployee.Tables["Office"].Rows[0];
                this.frmActivateEmployee.lblOfficeData.Text = drOffice["OfficeName"].ToString();
            }
            else
                this.frmActivateEmployee.lblOfficeData.Text = "";

            // Employee
            DataRow drEmployee = this._dsEmployee.Tables["Employee"].Rows[0];
            // Rows[0] requires at least one Employee row; only the first is used, and its child
            // rows supply the teams and businesses.
            this.frmActivateEmployee.lblEmployeeData.Text = drEmployee["DisplayedName"].ToString();

            OpusGlobal global = OpusGlobal.Instance();

            // Team
            int i = 1;
            // GetChildRows follows the data set relation named "Team" from this employee row.
            _drTeamArray = drEmployee.GetChildRows("Team");
            if (_drTeamArray.Length == 0)
                // The employee hasn't got a team.
                this.frmActivateEmployee.grpTeam.Enabled = false;

            else
            {
                // A single team still gets a checked radio button but does not by itself make the
                // dialog appear.
                if (_drTeamArray.Length > 1)
                    teams = true;
                foreach (DataRow drTeam in _drTeamArray)
                {
                    // Only the first five rows get a radio button; for i above 5 no case matches,
                    // so a sixth or later team is neither shown nor selectable.
                    switch (i)
                    {
                        case 1:
                            this.frmActivateEmployee.optTeam1.Tag = drTeam["TeamID"];
                            this.frmActivateEmployee.optTeam1.Text = drTeam["TeamName"].ToString();
                            // The first team is checked unconditionally as the default; rows 2 to
                            // 5 are checked only when their TeamID equals the global active
                            // team's.
                            this.frmActivateEmployee.optTeam1.Checked = true;
                            this.frmActivateEmployee.optTeam1.Visible = true;
                            break;
                        case 2:
                            this.frmActivateEmployee.optTeam2.Tag = drTeam["TeamID"];
                            this.frmActivateEmployee.optTeam2.Text = drTeam["TeamName"].ToString();
                            // Needs global.ActiveTeam to be set and TeamID stored as Int32.
                            // Example: teams 7, 12 and 9 with active team 12 leave optTeam2
                            // checked after optTeam1.
                            if (global.ActiveTeam.TeamID == (int)drTeam["TeamID"])
                                this.frmActivateEmployee.optTeam2.Checked = true;
                            this.frmActivateEmployee.optTeam2.Visible = true;
                            break;
                        case 3:
                            this.frmActivateEmployee.optTeam3.Tag = drTeam["TeamID"];
                            this.frmActivateEmployee.optTeam3.Text = drTeam["TeamName"].ToString();
                            if (global.ActiveTeam.TeamID == (int)drTeam["TeamID"])
                                this.frmActivateEmployee.optTeam3.Checked = true;
                            this.frmActivateEmployee.optTeam3.Visible = true;
                            break;
                        case 4:
                            this.frmActivateEmployee.optTeam4.Tag = drTeam["TeamID"];
                            this.frmActivateEmployee.optTeam4.Text = drTeam["TeamName"].ToString();
                            if (global.ActiveTeam.TeamID == (int)drTeam["TeamID"])
                                this.frmActivateEmployee.optTeam4.Checked = true;
                            this.frmActivateEmployee.optTeam4.Visible = true;
                            break;
                        case 5:
                            this.frmActivateEmployee.optTeam5.Tag = drTeam["TeamID"];
                            this.frmActivateEmployee.optTeam5.Text = drTeam["TeamName"].ToString();
                            if (global.ActiveTeam.TeamID == (int)drTeam["TeamID"])
                                this.frmActivateEmployee.optTeam5.Checked = true;
                            this.frmActivateEmployee.optTeam5.Visible = true;
                            break;
                    }
                    // i numbers the rows from 1 so that it matches the radio button suffix.
                    i++;
                }
            }

            // Business
            i = 1;
            _drBusinessArray = drEmployee.GetChildRows("Business");
            if (_drBusinessArray.Length == 0)
                // The employee hasn't got a business.
                this.frmActivateEmployee.grpBusiness.Enabled = false;

            else
            {
                // Two or more businesses make the dialog appear, even if the employee has only one
                // team.
                if (_drBusinessArray.Length > 1)
                    businesses = true;

                // Show ComboBox
                if (_drBusinessArray.Length > 5)
                {
                    // Binds the whole Business table of the data set, not only the employee's
                    // child rows in _drBusinessArray.
                    this.frmActivateEmployee.cboBusiness.DataSource = this._dsEmployee.Tables["Business"];
                    this.frmActivateEmployee.cboBusiness.DisplayMember = "CompanyName";
                    // ValueMember makes SelectedValue the ActorID, which
                    // SetSelectedTeamAndBusiness reads back.
                    this.frmActivateEmployee.cboBusiness.ValueMember = "ActorID";
                    this.frmActivateEmployee.cboBusiness.Visible = true;
                    // Any exception from selecting the active business, including a missing
                    // ActiveBusiness, is swallowed and leaves the selection as the binding left
                    // it.
                    try
                    {
                        this.frmActivateEmployee.cboBusiness.SelectedValue = global.ActiveBusiness.ActorID;
                    }
                    catch
                    {
                    }
                }
                else
                {
                    // This branch runs only with one to five rows, so every business gets its own
                    // radio button.
                    foreach (DataRow drBusiness in _drBusinessArray)
                    {
                        switch (i)
                        {
                            case 1:
                                this.frmActivateEmployee.optBusiness1.Tag = drBusiness["ActorID"];
                                this.frmActivateEmployee.optBusiness1.Text = drBusiness["CompanyName"].ToString();
                                // The first business is checked unconditionally; later rows are
                                // checked only when their ActorID equals the global active
                                // business's.
                                this.frmActivateEmployee.optBusiness1.Checked = true;
                                this.frmActivateEmployee.optBusiness1.Visible = true;
                                break;
                            case 2:
                                this.frmActivateEmployee.optBusiness2.Tag = drBusiness["ActorID"];
                                this.frmActivateEmployee.optBusiness2.Text = drBusiness["CompanyName"].ToString();
                                // The cast needs ActorID stored as Int32 and global.ActiveBusiness
                                // to be set.
                                if (global.ActiveBusiness.ActorID == (int)drBusiness["ActorID"])
                                    this.frmActivateEmployee.optBusiness2.Checked = true;
                                this.frmActivateEmployee.optBusiness2.Visible = true;
                                break;
                            case 3:
                                this.frmActivateEmployee.optBusiness3.Tag = drBusiness["ActorID"];
                                this.frmActivateEmployee.optBusiness3.Text = drBusiness["CompanyName"].ToString();
                                if (global.ActiveBusiness.ActorID == (int)drBusiness["ActorID"])
                                    this.frmActivateEmployee.optBusiness3.Checked = true;
                                this.frmActivateEmployee.optBusiness3.Visible = true;
                                break;
                            case 4:
                                this.frmActivateEmployee.optBusiness4.Tag = drBusiness["ActorID"];
                                this.frmActivateEmployee.optBusiness4.Text = drBusiness["CompanyName"].ToString();
                                if (global.ActiveBusiness.ActorID == (int)drBusiness["ActorID"])
                                    this.frmActivateEmployee.optBusiness4.Checked = true;
                                this.frmActivateEmployee.optBusiness4.Visible = true;
                                break;
                            case 5:
                                this.frmActivateEmployee.optBusiness5.Tag = drBusiness["ActorID"];
                                this.frmActivateEmployee.optBusiness5.Text = drBusiness["CompanyName"].ToString();
                                if (global.ActiveBusiness.ActorID == (int)drBusiness["ActorID"])
                                    this.frmActivateEmployee.optBusiness5.Checked = true;
                                this.frmActivateEmployee.optBusiness5.Visible = true;
                                break;
                        }
                        // i steps in step with the loop so each row lands on the next radio
                        // button.
                        i++;
                    }
                }
            }
        }
        #endregion
    }
}
