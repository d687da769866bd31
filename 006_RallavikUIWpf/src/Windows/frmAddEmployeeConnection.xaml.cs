/*
 * A modal dialog for choosing an organization, a business and an employee, then handing the chosen
 * IDs and names back to the caller. The constructor fills the organization and business combos and
 * disables the ones whose ID was fixed by the caller. If an employee ID was given, it also loads
 * that employee. A company selection reloads the employee list and records BusinessID and
 * BusinessName. An employee selection records EmployeeID and EmployeeName. ShowDialouge shows the
 * window and copies those properties into its ref arguments once the window closes.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using static OPUS.BusinessLogic.Facade;
using System.Data;
using Rallavik.UI.Wpf.Properties;
using OPUS.UI.General.Properties;
using OPUS.Global;
using OPUS.Data.Main;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmAddEmployeeConnection.xaml
    /// </summary>
    public partial class frmAddEmployeeConnection : Rallavik.UI.Wpf.Base.frmBase
    {
        public frmAddEmployeeConnection()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The employee ID the dialog was opened with. A company change reuses it to keep the
        /// employee filter.
        /// </summary>
        private int _initialEmployeeId;
        public int EnterpriseID { get; set; }
        public int BusinessID { get; set; }
        public int EmployeeID { get; set; }

        public string EnterpriseName { get; set; }
        public string BusinessName { get; set; }
        public string EmployeeName { get; set; }

        public DataSet ds { get; set; }

        public string EmployeeKiDisplayedName { get; private set; }

        public frmAddEmployeeConnection(int enterpriseID, int businessID, int employeeId)
        {
            _initialEmployeeId = employeeId;
            
            InitializeComponent();

            // LoadOrganization runs first so that EnterpriseID is set before a company selection
            // reloads employees with it.
            LoadOrganization(enterpriseID);
            LoadBusiness(enterpriseID, businessID, employeeId);
            SetDesign(enterpriseID, businessID, employeeId);
            Translate();
        }

        private void LoadOrganization(int enterpriseId)
        {
            try
            {
                var organizationQuery = OpusGlobal.Instance().MainWebService.GetAllEnterprises().Tables[0].AsEnumerable()
                    .Select(r => r);

                // An ID of 0 or less keeps every enterprise. EnterpriseName then comes from the
                // first row while EnterpriseID stays at the given value.
                if (enterpriseId > 0)
                    organizationQuery = organizationQuery.Where(r => r.Field<int?>("ActorID") == enterpriseId);

                // CopyToDataTable throws when no row matches. The empty catch then leaves the
                // combo unfilled and EnterpriseName unset.
                var organizationTable = organizationQuery.CopyToDataTable();

                this.cboOrganization.ItemsSource = organizationTable.AsDataView();
                this.cboOrganization.SelectedIndex = 0;

                this.EnterpriseID = enterpriseId;
                this.EnterpriseName = organizationTable.Rows[0]["CompanyName"].ToString();
            }
            catch (Exception)
            {
            }
        }

        private void LoadBusiness(int enterpriseId, int businessId, int employeeId)
        {
            try
            {
                if (employeeId <= 0)
                {
                    // Renaming ActorID to BusinessActorID gives these rows the same column that
                    // cboCompany_SelectionChanged reads in the employee branch.
                    var ds = OpusGlobal.Instance().MainWebService.GetBusinessList();
                    ds.Tables["Business"].Columns["ActorID"].ColumnName = "BusinessActorID";

                    var businesses = ds.Tables[0].AsEnumerable()
                        .Where(r => r.Field<bool>("ActiveLicense") == true)
                        .Where(r => r.Field<int?>("Enterprise_ID") == enterpriseId);

                    // A positive business ID narrows the list to that business; otherwise every
                    // business with an active license in the enterprise is offered.
                    if (businessId > 0)
                        businesses = businesses.Where(r => r.Field<int?>("BusinessActorID") == businessId);

                    var businessTable = businesses.CopyToDataTable();

                    this.cboCompany.ItemsSource = businessTable.AsDataView();
                    this.cboCompany.SelectedIndex = 0;
                }
                else if (employeeId > 0)
                {
                    // This branch assigns the ds property. Each row is the given employee's own
                    // record, so the company combo offers only that employee's businesses.
                    // BusinessName is renamed to CompanyName so both branches expose the
                    // CompanyName column read on selection.
                    ds = EmployeeManagement.GetAllEmployees(null, null, null, null, false);
                    ds.Tables[0].Columns["BusinessName"].ColumnName = "CompanyName";

                    var businesses = ds.Tables[0].AsEnumerable()
                        .Where(r => r.Field<int?>("ActorID") == employeeId)
                        .Where(r => r.Field<int?>("EnterpriseActorID") == enterpriseId || enterpriseId == 0);

                    var businessTable = businesses.CopyToDataTable();

                    this.cboCompany.ItemsSource = businessTable.AsDataView();
                    this.cboCompany.SelectedIndex = 0;
                }
            }
            catch (Exception)
            {
            }
        }

        private void LoadEmployees(int enterpriseId, int businessId, int employeeId)
        {
            try
            {
                this.ds = EmployeeManagement.GetAllEmployees(null, null, null, null, false);
                ds.Tables[0].Columns["BusinessName"].ColumnName = "CompanyName";

                // Each positive ID adds one more filter, and an ID of 0 or less leaves that level
                // unfiltered.
                var employees = ds.Tables[0].AsEnumerable().Select(r => r);

                if (enterpriseId > 0)
                    employees = employees.Where(r => r.Field<int?>("EnterpriseActorID") == enterpriseId);

                if (businessId > 0)
                    employees = employees.Where(r => r.Field<int?>("BusinessActorID") == businessId);

                if (employeeId > 0)
                    employees = employees.Where(r => r.Field<int?>("ActorID") == employeeId);

                OpusGlobal opusGlobal = OpusGlobal.Instance();
                int selectedEmployeeId = _initialEmployeeId;
                // With Swedish remittance, the combo shows and sorts by EmployeeKiName and
                // preselects the active employee instead of the initial one.
                if (opusGlobal.IsSwedishRemittance())
                {
                    cboEmployee.DisplayMemberPath = "EmployeeKiName";
                    selectedEmployeeId = opusGlobal.ActiveEmployee.ActorID;

                    employees = employees.OrderBy(row => row["EmployeeKiName"]);
                }

                var employeeDataView = employees.CopyToDataTable().AsDataView();
                this.cboEmployee.ItemsSource = employeeDataView;

                // The index comes from the copied table's row order, which matches the view
                // because the view adds no sort of its own. An ID not in the list gives -1, which
                // falls back to the first row.
                int defaulSelectedIndex = GetEmployeeIndex(selectedEmployeeId, employeeDataView);
                this.cboEmployee.SelectedIndex = defaulSelectedIndex > 0 ? defaulSelectedIndex : 0;
            }
            catch (Exception)
            {
            }
        }

        private int GetEmployeeIndex(int employeeActorId, DataView dataView)
        {
            // DataTable.Select finds the matching rows, and FirstOrDefault yields null when there
            // is none. Rows.IndexOf(null) then returns -1, for example when the active employee
            // belongs to another business.
            string selectFilter = "ActorID = " + employeeActorId.ToString();
            return dataView.Table.Rows.IndexOf(dataView.Table.Select(selectFilter).FirstOrDefault());
        }

        private void SetDesign(int enterpriseID, int businessId, int employeeId)
        {
            // The organization is always fixed. The company is locked only when a business was
            // given. The employee list is loaded here only for a given employee; otherwise it
            // waits for a company selection.
            this.cboOrganization.IsEnabled = false;
                 
            if (businessId > 0)
            {
                this.cboCompany.IsEnabled = false;
            }

            if (employeeId > 0)
            {
                LoadEmployees(enterpriseID, businessId, employeeId);

                this.cboEmployee.IsEnabled = false;
            }

        }

        private void cboCompany_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cboCompany.SelectedItem != null && this.cboCompany.SelectedItem.GetType() == typeof(DataRowView))
            {
                var row = ((DataRowView)this.cboCompany.SelectedItem).Row;
                int businessId = -1;
                // Both LoadBusiness branches expose BusinessActorID and CompanyName, so the same
                // code works for either source. Passing _initialEmployeeId keeps the list limited
                // to that employee when one was given.
                if (int.TryParse(row["BusinessActorID"].ToString(), out businessId))
                {
                    LoadEmployees(this.EnterpriseID, businessId, _initialEmployeeId);
                    this.BusinessID = businessId;
                    this.BusinessName = row["CompanyName"].ToString();
                }
            }
        }

        public void ShowDialouge(ref int businessID, ref int employeeID, ref string enterpriseName, ref string businessName, ref string employeeName)
        {
            // The values are copied after the window closes, whether it was closed through Connect
            // or Cancel.
            this.ShowDialog();
            businessID = this.BusinessID;
            employeeID = this.EmployeeID;
            enterpriseName = this.EnterpriseName;
            businessName = this.BusinessName;
            employeeName = this.EmployeeName;
        }

        private void btnConnect_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
        }

        private void cboEmployee_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cboEmployee.SelectedItem != null && this.cboEmployee.SelectedItem.GetType() == typeof(DataRowView))
            {
                var row = ((DataRowView)this.cboEmployee.SelectedItem).Row;

                int employeeId = -1;
                if (int.TryParse(row["ActorID"].ToString(), out employeeId))
                {
                    this.EmployeeID = employeeId;
                    this.EmployeeName = row["EmployeeDisplayedName"].ToString();
                    // EmployeeKiDisplayedName is set only with Swedish remittance and otherwise
                    // keeps its previous value.
                    if (OpusGlobal.Instance().IsSwedishRemittance())
                        EmployeeKiDisplayedName = row["EmployeeKiName"].ToString();
                }
            }
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
        }

        private void Translate()
        {
            this.Title = Properties.Resources.frmAddEmployeeConnection_WindowTitle;
            this.lblOrganisation.Content = Properties.Resources.frmMessageCentral_lblOrganization;
            this.lblCompany.Content = OPUS.UI.General.Properties.Resources.ResText_Business;
            this.lblEmployee.Content = OPUS.UI.General.Properties.Resources.ResText_Employee;
            this.btnCancel.Content = Properties.Resources.frmAddEmployeeConnection_btnCancel;
            this.btnConnect.Content = Properties.Resources.frmAddEmployeeConnection_btnConnect;
        }
    }
}
