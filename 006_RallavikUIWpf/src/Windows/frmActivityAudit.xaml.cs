/*
 * Runs a WPF window that queries the Audit table for a chosen date range and optional filters,
 * then shows the rows in one grid in either of two layouts. The constructor fills the filter combo
 * boxes from the web service and the cached control-filler tables, and adds an "all" entry to
 * each. Clicking select calls GetAuditData, which builds the WHERE clause and parameter list from
 * the controls and stores the result in _dsAudit. _formatPreviewGrid then binds that result.
 * _xrefSessionIDTime caches the session times for the simple layout, and GetAuditData clears it so
 * it is rebuilt from each new result.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Extensions;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmActivityAudit : Base.frmBase
    {
        /// <summary>
        /// Result of the last successful query; it stays null until a query runs, and
        /// cmdPrint_Click and _formatPreviewGrid do nothing while it is null.
        /// </summary>
        private DataSet _dsAudit;
        /// <summary>
        /// Bound to lstEvents; GetAuditData turns each entry into one EventID parameter.
        /// </summary>
        private ObservableCollection<AuditEvent> _selectedAuditEvents = new ObservableCollection<AuditEvent>();
        /// <summary>
        /// Bound to lstPatients; Key is the patient's ActorID, matched against Audit.PatientID, and
        /// Value is the name shown.
        /// </summary>
        private ObservableCollection<KeyValuePair<int, string>> _selectedPatients = new ObservableCollection<KeyValuePair<int, string>>();

        private Dictionary<Guid, string> _userGroups;
        /// <summary>
        /// Items for ddlEvents: a prompt string at index 0, followed by every AuditEvent value.
        /// </summary>
        private List<object> _allPossibleEvents = new List<object>();
        /// <summary>
        /// Maps SessionID joined with EmployeeLicenseID to the earliest TimeStamp of that group; it
        /// is built on demand for the simple grid.
        /// </summary>
        private Dictionary<string, DateTime> _xrefSessionIDTime = new Dictionary<string, DateTime>();

        //---------------------------------------------------------------------
        // Constructor
        //---------------------------------------------------------------------

        public frmActivityAudit()
        {
            InitializeComponent();

            // Both date pickers start at today, so checking either date box on its own queries
            // today.
            this.cboDateFrom.SelectedDate = this.cboDateTo.SelectedDate = DateTime.Today;

            this.lstEvents.ItemsSource = this._selectedAuditEvents;
            this.lstPatients.ItemsSource = this._selectedPatients;

            this._bindAuditEventList();
            this.Translate();

            this.cmdSelect.Focus();
        }

        private void Translate()
        {
            this._translateAndBindEmployeeList();
            this._translateAndBindLoginList();
            this._translateAndBindUserGroups();

            this.Title = Properties.Resources.frmActivityAudit_Title;
        }

        private void _translateAndBindUserGroups()
        {
            DataTable dtUserGroups = OpusGlobal.Instance().MainWebService.GetUserGroupList().Tables["UserGroup"];
            // Keys are group GUIDs, which lets GetAuditData cast the selected value to Guid.
            this._userGroups = dtUserGroups.AsEnumerable().ToDictionary(r => r.Field<Guid>("UserGroupGUID"), r => r.Field<string>("UserGroupName"));
            this._userGroups.Add(Guid.Empty, Properties.Resources.frmPatientBalanceReport_HeaderSelection_All);
            this.ddlUserGroup.ItemsSource = this._userGroups.OrderBy(x => x.Key);
            this.ddlUserGroup.SelectedIndex = 0;
        }

        private void _translateAndBindLoginList()
        {
            // Logins are keyed by UserID; the added 0 entry is the "all" option, and GetAuditData
            // filters on login only when the selected key is above 0.
            Dictionary<int, string> users = OpusGlobal.Instance().DSControlFiller.User.ToDictionary(user => user.UserID, user => user.ShortName);
            users.Add(0, Properties.Resources.frmPatientBalanceReport_HeaderSelection_All);
            this.ddlLogin.ItemsSource = users.OrderBy(x => x.Key);

            // Preselects the signed-in user; any exception from this assignment is swallowed, so
            // the window still opens.
            try
            {
                this.ddlLogin.SelectedValue = OpusGlobal.Instance().ActiveUser.UserID;
            }
            catch { }
        }

        private void _translateAndBindEmployeeList()
        {
            // Display text is the employee number padded to four digits and then the full name,
            // e.g. 42 becomes "0042 " followed by the name.
            Dictionary<int, string> employees = OpusGlobal.Instance().DSControlFiller.Employee.ToDictionary(r => r.EmployeeLicenseID,
                                                                                                             r => r.EmployeeNo.ToString().PadLeft(4, '0') + " " + r.FullName);
            employees.Add(0, Properties.Resources.frmPatientBalanceReport_HeaderSelection_All);
            this.ddlEmployees.ItemsSource = employees.OrderBy(x => x.Key);
            this.ddlEmployees.SelectedIndex = 0;
        }

        private void _bindAuditEventList()
        {
            // The prompt string sits at index 0 and is selected first, so the opening selection
            // adds no event.
            this._allPossibleEvents = new List<object> { Properties.Resources.frmActivityAudit_cmdAdd };

            foreach (AuditEvent audit in Enum.GetValues(typeof(AuditEvent)))
            {
                this._allPossibleEvents.Add(audit);
            }

            this.ddlEvents.ItemsSource = this._allPossibleEvents;
            this.ddlEvents.SelectedIndex = 0;
        }

        private void ddlEvents_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Only AuditEvent items are appended, so picking the prompt adds nothing; the same
            // event can be appended more than once.
            if (this.ddlEvents.SelectedItem != null && this.ddlEvents.SelectedItem is AuditEvent)
            {
                this._selectedAuditEvents.Add((AuditEvent)this.ddlEvents.SelectedItem);
            }
        }

        private void chkUseSimpleGrid_IsEnabledChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            // Disabling the checkbox also unchecks it, so later formatting uses the full layout.
            if (!this.chkUseSimpleGrid.IsEnabled)
            {
                this.chkUseSimpleGrid.IsChecked = false;
            }
        }

        private void chkUseSimpleGrid_Click(object sender, RoutedEventArgs e)
        {
            this._formatPreviewGrid();
        }

        private void cmdPrint_Click(object sender, RoutedEventArgs e)
        {
            if (this._dsAudit == null)
            {
                return;
            }

            MessageBox.Show("Printing disabled");
        }

        private void cmdClearEvents_Click(object sender, RoutedEventArgs e)
        {
            this._selectedAuditEvents.Clear();
        }

        private void cmdClearPatient_Click(object sender, RoutedEventArgs e)
        {
            this._selectedPatients.Clear();
        }

        private void cmdSelectPatient_Click(object sender, RoutedEventArgs e)
        {
            // Only an OK dialog result adds a patient; each pick is appended, so the same patient
            // may be listed twice.
            CustomerSearchResult result = OpusGlobal.Instance().OpenCustomerSearchWindow(this, OPUS.Data.Main.ActorType.Patient, false, false, "", "", SearchType.Standard);
            if (result.DialogResult == System.Windows.Forms.DialogResult.OK)
            {
                CustomerHandler customer = OpusGlobal.Instance().GetCustomer(result.CustomerID);
                this._selectedPatients.Add(new KeyValuePair<int, string>(customer.Data.ActorID, customer.Data.DisplayedName));
            }
        }

        private void cmdClose_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void cmdSelect_Click(object sender, RoutedEventArgs e)
        {
            this.GetAuditData();
            this._formatPreviewGrid();
        }

        internal void GetAuditData()
        {
            // The {0} placeholder receives the WHERE clauses. The LEFT joins keep audit rows that
            // have no employee, patient or login, and DISTINCT removes the repeated rows the
            // lnkUserUserGroup join creates when a login belongs to several groups.
            string strSQL = @"   SELECT DISTINCT TOP (100) PERCENT dbo.Audit.SessionID, dbo.Audit.TimeStamp, dbo.Audit.SeverityID, dbo.Audit.TableID, 
                                       dbo.Audit.RecordID, dbo.Audit.CodeID, dbo.Audit.EventID, 
                                       dbo.Employee.EmployeeLicenseID, dbo.Customer.CustomerNo, dbo.[User].FullName AS Login, 
                                       ISNULL(CAST(dbo.Customer.CustomerNo AS nvarchar(8)) + N' ' + dbo.Customer.FirstName + N' ' + dbo.Customer.LastName, N'-') AS Patient
                              FROM     dbo.Audit LEFT OUTER JOIN 
                                       dbo.Employee ON dbo.Audit.WorkerID = dbo.Employee.EmployeeLicenseID LEFT OUTER JOIN
                                       dbo.Customer ON dbo.Audit.PatientID = dbo.Customer.ActorID LEFT OUTER JOIN
                                       dbo.[User] ON dbo.Audit.LoginID = dbo.[User].UserID LEFT OUTER JOIN
                                       dbo.lnkUserUserGroup AS UG ON UG.User_ID = dbo.[User].UserID
                              WHERE    {0}
                              ORDER BY dbo.Audit.TimeStamp
                            ";

            // A null result means date validation failed and a message was already shown; the
            // query is skipped and the previous _dsAudit is kept.
            string strClauses = this._getSelectedDates();

            if (string.IsNullOrEmpty(strClauses))
            {
                return;
            }

            List<SqlParameter> parameters = new List<SqlParameter>();

            // Each optional filter is ANDed on only when it is set; the "all" entries add nothing.
            // The casts assume each combo box's SelectedValue is its dictionary key.
            if (this.ddlLogin.SelectedItem != null && (int)this.ddlLogin.SelectedValue > 0)
            {
                strClauses += " AND (dbo.Audit.LoginID = @LoginID) ";
                parameters.Add(new SqlParameter("@LoginID", (int)this.ddlLogin.SelectedValue));
            }

            if (this.ddlEmployees.SelectedItem != null && (int)this.ddlEmployees.SelectedValue > 0)
            {
                strClauses += " AND (dbo.Audit.WorkerID = @WorkerID) ";
                parameters.Add(new SqlParameter("@WorkerID", (int)this.ddlEmployees.SelectedValue));
            }

            if (this.ddlUserGroup.SelectedItem != null && (Guid)this.ddlUserGroup.SelectedValue != Guid.Empty)
            {
                strClauses += " AND (UG.UserGroup_GUID = @UserGroupGUID) ";
                parameters.Add(new SqlParameter("@UserGroupGUID", (Guid)this.ddlUserGroup.SelectedValue));
            }

            if (this.lstPatients.HasItems)
            {
                // Each selected patient gets its own numbered parameter, e.g. two patients give IN
                // (@Patient0,@Patient1) with their ActorIDs as values.
                strClauses += string.Format(" AND (dbo.Audit.PatientID IN ({0})) ", string.Join(",", this._selectedPatients.Select((p, i) => "@Patient" + i)));
                parameters.AddRange(this._selectedPatients.Select((p, i) => new SqlParameter("@Patient" + i, p.Key)));
            }

            if (this.lstEvents.HasItems)
            {
                strClauses += string.Format(" AND (dbo.Audit.EventID IN ({0})) ", string.Join(",", this._selectedAuditEvents.Select((ev, i) => "@Event" + i)));
                // Names and parameters use the same index, so @EventN always pairs with the
                // numeric value of the Nth selected event.
                parameters.AddRange(this._selectedAuditEvents.Cast<int>().Select((id, i) => new SqlParameter("@Event" + i, id)));
            }

            // Only the date range is written into the SQL text; every other filter value is passed
            // as a SqlParameter.
            strSQL = string.Format(strSQL, strClauses);

            this._dsAudit = DatabaseFactory.ExecuteDataSet(strSQL, null, parameters);
            // Clearing the cache makes _formatPreviewGrid rebuild session times from the new
            // result.
            this._xrefSessionIDTime.Clear();
        }

        /// <summary>
        /// Returns a BETWEEN clause, or a display string when asSQLClause is false, or null after
        /// showing a validation message.
        /// </summary>
        private string _getSelectedDates(bool asSQLClause = true)
        {
            DateTime fromDate = DateTime.MinValue;
            DateTime toDate = DateTime.MinValue;

            if (this.chkUseFromDate.IsChecked.Value)
            {
                if (this.chkUseToDate.IsChecked.Value)
                {
                    // With both boxes checked, the from date must not be later than the to date;
                    // otherwise a message naming both checkboxes is shown and null is returned.
                    if (this.cboDateFrom.SelectedDate.Value <= this.cboDateTo.SelectedDate.Value)
                    {
                        fromDate = this.cboDateFrom.SelectedDate.Value;
                        toDate = this.cboDateTo.SelectedDate.Value;
                    }
                    else
                    {
                        MessageBox.Show(string.Format(Properties.Resources.frmActivityAudit_DateValidationError_ToMustBeLaterThenFrom,
                                                      Properties.Resources.frmActivityAudit_chkUseToDate,
                                                      Properties.Resources.frmActivityAudit_chkUseFromDate));
                        return null;
                    }
                }
                else
                {
                    // A single checked box queries just that one day.
                    fromDate = toDate = this.cboDateFrom.SelectedDate.Value;
                }
            }
            else if (this.chkUseToDate.IsChecked.Value)
            {
                fromDate = toDate = this.cboDateTo.SelectedDate.Value;
            }

            // The dates can still be MinValue only when neither box is checked.
            if (fromDate == DateTime.MinValue || toDate == DateTime.MinValue)
            {
                MessageBox.Show(Properties.Resources.frmActivityAudit_DateValidationError_NoDateSelected);
                return null;
            }

            if (asSQLClause)
            {
                // The upper bound is the day after toDate, so a range from day D to day E covers
                // timestamps throughout day E.
                return string.Format(" (dbo.Audit.TimeStamp BETWEEN '{0}' AND '{1}') ", fromDate.ToSQLDateShort(), toDate.AddDays(1).ToSQLDateShort());
            }
            else if (fromDate == toDate)
            {
                // Display form: one date when the range is a single day, otherwise "from - to".
                return fromDate.ToLocalTimeString();
            }

            return string.Format("{0} - {1}", fromDate.ToLocalTimeString(), toDate.ToLocalTimeString());
        }

        private void _formatPreviewGrid()
        {
            if (this._dsAudit == null)
            {
                return;
            }

            if (this.chkUseSimpleGrid.IsChecked.Value)
            {
                // The lookup is built once per query result and reused when the layout is toggled.
                if (this._xrefSessionIDTime.Count < 1)
                {
                    // Grouping keeps the query's TimeStamp order, so FirstOrDefault picks the
                    // earliest time of each session-and-employee group.
                    this._xrefSessionIDTime = this._dsAudit.Tables[0].AsEnumerable().GroupBy(row => row["SessionID"].ToString() + row["EmployeeLicenseID"].ToString())
                                                              .ToDictionary(group => group.Key, group => group.Select(row => row.Field<DateTime>("TimeStamp")).FirstOrDefault());
                }

                // Only rows with a positive CustomerNo appear; Distinct on the anonymous type
                // compares by value, so a group's rows for the same patient collapse into one
                // line.
                this.gridAuditPreview.DataContext = this._dsAudit.Tables[0].AsEnumerable().Where(row => row.NotDBNull<int>("CustomerNo") > 0).Select(row => new
                {
                    Time = this._xrefSessionIDTime[row["SessionID"].ToString() + row["EmployeeLicenseID"].ToString()],
                    EmployeeLicenseID = row["EmployeeLicenseID"],
                    Patient = row["Patient"],
                }).Distinct().ToList();

                // Every column is hidden first, then only the time, employee and patient columns
                // are shown again.
                foreach (DataGridColumn col in this.gridAuditPreview.Columns)
                {
                    col.Visibility = Visibility.Collapsed;
                }

                this.gridHeaderTime.Visibility = this.gridHeaderEmployee.Visibility = this.gridHeaderPatient.Visibility = Visibility.Visible;

                this.gridHeaderPatient.MaxWidth = 450;
            }
            else
            {
                // The full layout binds the raw table and shows every column, then hides the code
                // column when no row has a CodeID above 0.
                this.gridAuditPreview.DataContext = this._dsAudit.Tables[0];

                foreach (DataGridColumn col in this.gridAuditPreview.Columns)
                {
                    col.Visibility = Visibility.Visible;
                }

                this.gridHeaderPatient.MaxWidth = 200;

                if (!this._dsAudit.Tables[0].AsEnumerable().Any(row => row.Field<int>("CodeID") > 0))
                {
                    this.gridColumnCode.Visibility = System.Windows.Visibility.Collapsed;
                }
            }

            this.gridAuditPreview.UpdateLayout();
        }
    }
}
