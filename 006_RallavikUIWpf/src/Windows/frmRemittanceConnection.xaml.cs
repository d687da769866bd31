/*
 * Dialog in which the user picks where remittance messages are connected, in one of two addressing
 * modes. The constructor picks the mode. With no service HER id it uses Organization addressing
 * and lists enterprises, businesses and employees. With an id it looks up the single customer that
 * owns that service and uses Service addressing, listing that business, the service and the
 * connected providers. PrepareGui sets which combos can be edited, FillComboboxes loads them, and
 * each selection change re-runs Validate to enable the connect button. On connect, the chosen rows
 * are copied into the public properties and the dialog closes with DialogResult true.
 */
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic.Enums;
using static OPUS.BusinessLogic.Facade;
using OPUS.Global;
using OPUS.Data.Main;
using Rallavik.UI.Wpf.Properties;
using System;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using OPUS.UI.General;
using System.Data.SqlClient;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmRemittanceConnection : Base.frmBase
    {
        #region Members

        /// <summary>
        /// Set once in the constructor. It picks the branch taken by PrepareGui, FillComboboxes,
        /// Validate and btnConnectTo_Click.
        /// </summary>
        private MessageAddressing _addressing;
        private OPUS.DataAccess.Main.TbaFetcher _fetcher;
        private OpusGlobal _opusGlobal;
        /// <summary>
        /// The employee id as passed to the constructor. LoadEmployees uses it to reselect that
        /// employee each time the business selection changes.
        /// </summary>
        private int _initialEmployeeId;

        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="enterpriseId"></param>
        /// <param name="businessId"></param>
        /// <param name="employeeId"></param>
        /// <param name="serviceHerId">Undefined, when the user is connecting to a remittancecenter (messageAddressing = Organization)</param>
        /// <param name="validated"></param>
        public frmRemittanceConnection(int enterpriseId, int businessId, int employeeId, string serviceHerId, ref bool validated)
        {
            _opusGlobal = OpusGlobal.Instance();

            this.EnterpriseID = enterpriseId;
            // BusinessID and ProviderID start at 0 and ServiceGuid at Guid.Empty, since new Guid()
            // is all zeros. They get the chosen values only in btnConnectTo_Click.
            this.BusinessID = 0;
            this.ProviderID = 0;
            this.ServiceGuid = new Guid();

            _initialEmployeeId = employeeId;

            // InitializeComponent has to run before Translate and the fill methods, because they
            // use the named controls.
            this.InitializeComponent();
            Translate();
            _fetcher = new OPUS.DataAccess.Main.TbaFetcher();
            Guid serviceTypeGuid = Guid.Empty;
            Guid customerTbaServiceTypeGuid = Guid.Empty;

            if (string.IsNullOrWhiteSpace(serviceHerId))
            {
                _addressing = MessageAddressing.Organization;
            }
            else
            {
                // The service HER id has to match exactly one customer row. Zero or several rows
                // are reported to the user, validated is set to false and setup stops before any
                // combo is filled.
                DataTable businesses = _fetcher.GetCustomersWithServiceHerId(serviceHerId).Tables[0];

                if(businesses.Rows.Count == 0)
                {
                    UserMessage.ShowError(String.Format(Properties.Resources.frmRemittanceConnection_NoActiveService, serviceHerId));
                    validated = false;
                    return;
                }

                if(businesses.Rows.Count > 1)
                {
                    UserMessage.ShowError(String.Format(Properties.Resources.frmRemittanceConnection_MoreThanOneActiveService, serviceHerId));
                    validated = false;
                    return;
                }

                // Actor_ID from the found row replaces the businessId argument, so Service mode
                // shows the business that owns the service.
                businessId = (int)businesses.Rows[0]["Actor_ID"];
                serviceTypeGuid = (Guid)businesses.Rows[0]["ServiceType_Guid"];
                customerTbaServiceTypeGuid = (Guid)businesses.Rows[0]["CustomerTbaServiceTypeGuid"];
                _addressing = MessageAddressing.Service;
            }

            // PrepareGui only enables or disables controls, and FillComboboxes then loads the
            // items and sets the initial selections.
            PrepareGui(enterpriseId, businessId, employeeId);
            FillComboboxes(enterpriseId, businessId, employeeId, serviceTypeGuid, customerTbaServiceTypeGuid);
        }

        #region private methods

        /// <summary>
        /// Returns the ServiceTypeGuid of the first TbaServiceType row for the HER id. It returns
        /// Guid.Empty when the id is blank or no row is found.
        /// </summary>
        private Guid GetServiceTypeGuid(string herId)
        {
            Guid serviceTypeGuid = Guid.Empty;
            if (string.IsNullOrWhiteSpace(herId))
            {
                return serviceTypeGuid;
            }

            DataSet dataset = this._fetcher.GetTbaService(herId);
            if (dataset.Tables["TbaServiceType"].Rows.Count > 0)
            {
                serviceTypeGuid = (Guid)dataset.Tables["TbaServiceType"].Rows[0]["ServiceTypeGuid"];
            }

            return serviceTypeGuid;
        }

        /// <summary>
        /// In Organization mode the organization combo is locked. Business and provider stay
        /// editable only when no id was given for them: for example, employeeId 0 leaves
        /// cboProvider open while employeeId 12 locks it. Any other mode locks only the
        /// organization label and combo.
        /// </summary>
        private void PrepareGui(int enterpriseID, int businessId, int employeeId)
        {
            switch (_addressing)
            {
                case MessageAddressing.Organization:
                    this.cboOrganization.IsEnabled = false;
                    this.cboBusiness.IsEnabled = businessId <= 0;
                    this.cboProvider.IsEnabled = employeeId <= 0;
                    break;

                default:
                    this.lblOrganization.IsEnabled = false;
                    this.cboOrganization.IsEnabled = false;
                    break;
            }
        }

        /// <summary>
        /// Organization mode loads organization, business and then employees, each filtered by the
        /// ids passed in. Any other mode fills business, service and providers from the values the
        /// constructor read from the customer row.
        /// </summary>
        private void FillComboboxes(int enterpriseId, int businessId, int employeeId, Guid serviceTypeGuid, Guid customerTbaServiceTypeGuid)
        {
            switch (_addressing)
            {
                case MessageAddressing.Organization:
                    this.LoadOrganization(enterpriseId);
                    this.LoadBusiness(enterpriseId, businessId, employeeId);
                    this.LoadEmployees(enterpriseId, businessId, employeeId);
                    break;

                default:
                    FillCboBusiness(businessId);
                    FillCboService(serviceTypeGuid);
                    FillCboProvider(customerTbaServiceTypeGuid);
                    break;
            }
        }


        private void FillCboBusiness(int businessId)
        {
            DataSet dsBusinesses = _opusGlobal.MainWebService.GetBusinessList();
            // Renaming ActorID to BusinessActorID gives the rows the column name that
            // btnConnectTo_Click and cboBusiness_SelectionChanged read.
            dsBusinesses.Tables["Business"].Columns["ActorID"].ColumnName = "BusinessActorID";
            var dtbBusinesses = from r in dsBusinesses.Tables[0].AsEnumerable() where r.Field<System.Boolean>("ActiveLicense") == true select r;
            // Only active-license businesses are listed, and a positive businessId narrows them to
            // that one business.
            if (businessId > 0)
            {
                dtbBusinesses = from r in dtbBusinesses where r.Field<int?>("BusinessActorID") == businessId select r;
            }
            // CopyToDataTable throws on an empty sequence, so when nothing matches the combo is
            // left unfilled.
            if (dtbBusinesses.Count() > 0)
            {
                DataTable table = dtbBusinesses.CopyToDataTable();
                cboBusiness.ItemsSource = table.AsDataView();
                cboBusiness.DisplayMemberPath = "CompanyName";
                cboBusiness.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Lists the descriptions for the service type found by the constructor and preselects the
        /// first one. SelectedValue then yields that row's ServiceTypeGuid.
        /// </summary>
        private void FillCboService(Guid serviceTypeGuid)
        {
            DataSet ds = _fetcher.GetTbaServiceName(serviceTypeGuid);

            cboService.DisplayMemberPath = "Description";
            cboService.SelectedValuePath = "ServiceTypeGuid";
            cboService.ItemsSource = ds.Tables["TbaServiceType"].DefaultView;
            cboService.SelectedIndex = 0;
        }

        /// <summary>
        /// Providers are listed with no preselection, so in Service mode Validate keeps the connect
        /// button off until the user picks one.
        /// </summary>
        private void FillCboProvider(Guid customerTbaServiceTypeGuid)
        {
            DataSet dsProviders = _fetcher.GetProvidersConnectedToService(customerTbaServiceTypeGuid);

            cboProvider.DisplayMemberPath = "DisplayedName";
            cboProvider.SelectedValuePath = "ActorId";
            cboProvider.ItemsSource = dsProviders.Tables["Provider"].DefaultView;
        }

        #endregion

        #region Properties

        public int EnterpriseID { get; set; }
        public int BusinessID { get; set; }
        public int ProviderID { get; set; }
        public Guid ServiceGuid { get; set; }
        public string BusinessName { get; set; }
        public string ProviderName { get; set; }
        public string ServiceName { get; set; }

        #endregion

        #region Languageupdating

        private void Translate()
        {
            this.Title = Properties.Resources.frmRemittanceConnection_ConnectTo;
            this.lblOrganization.Content = Properties.Resources.frmRemittanceConnection_Organization;
            this.lblBusiness.Content = Properties.Resources.frmRemittanceConnection_Business;
            this.lblService.Content = Properties.Resources.frmRemittanceConnection_Service;
            this.lblProvider.Content = Properties.Resources.frmRemittanceConnection_Provider;
            this.btnConnectTo.Content = Properties.Resources.frmRemittanceConnection_ConnectTo;
            this.btnCancel.Content = Properties.Resources.cmdCancel;
        }
        #endregion

        #region EnabledButtonConnect
        /// <summary>
        /// Keeps the connect button's enabled state in step with Validate after each selection
        /// change.
        /// </summary>
        private void EnabledButtonConnect()
        {
            this.btnConnectTo.IsEnabled = this.Validate();
        }

        /// <summary>
        /// Returns false while any combo the current mode needs has no selection (SelectedIndex
        /// -1). Organization mode needs organization, business and provider; any other mode needs
        /// business, service and provider.
        /// </summary>
        private bool Validate()
        {
            switch (_addressing)
            {
                case MessageAddressing.Organization:
                    if (this.cboOrganization.SelectedIndex == -1 ||
                        this.cboBusiness.SelectedIndex == -1 ||
                        this.cboProvider.SelectedIndex == -1)
                    {
                        return false;
                    }
                    break;
                default:
                    if (this.cboBusiness.SelectedIndex == -1 ||
                        this.cboService.SelectedIndex == -1 ||
                        this.cboProvider.SelectedIndex == -1)
                    {
                        return false;
                    }
                    break;
            }

            return true;
        }
        #endregion

        #region Events
        /// <summary>
        /// Reads the selected rows by column name, so these names have to match the columns the
        /// load methods produce. Employee rows use EmployeeDisplayedName and Service-mode provider
        /// rows use DisplayedName.
        /// </summary>
        private void btnConnectTo_Click(object sender, RoutedEventArgs e)
        {
            DataRow filter = ((DataRowView)this.cboBusiness.SelectedItem).Row;
            this.BusinessID = (int)filter["BusinessActorId"];
            this.BusinessName = filter["CompanyName"].ToString();

            switch (_addressing)
            {
                case MessageAddressing.Organization:
                    filter = ((DataRowView)this.cboOrganization.SelectedItem).Row;
                    this.EnterpriseID = (int)filter["ActorId"];

                    filter = ((DataRowView)this.cboProvider.SelectedItem).Row;
                    this.ProviderID = (int)filter["ActorId"];
                    this.ProviderName = filter["EmployeeDisplayedName"].ToString();
                    break;
                default:
                    filter = ((DataRowView)this.cboService.SelectedItem).Row;
                    this.ServiceGuid = (Guid)filter["ServiceTypeGuid"];
                    this.ServiceName = filter["Description"].ToString();

                    filter = ((DataRowView)this.cboProvider.SelectedItem).Row;
                    this.ProviderID = (int)filter["ActorId"];
                    this.ProviderName = filter["DisplayedName"].ToString();
                    break;
            }

            // DialogResult true tells the caller of ShowDialog that the properties now hold the
            // selection.
            this.DialogResult = true;
            this.Close();
        }

        #region LoadOrganization, -Business and -Employees

        /// <summary>
        /// Lists every enterprise, or only the one whose ActorID equals a positive enterpriseId,
        /// and selects the first. Any exception, including CopyToDataTable finding no match, is
        /// caught and ignored, which leaves the combo empty.
        /// </summary>
        private void LoadOrganization(int enterpriseId)
        {
            try
            {
                DataSet dsEnterprises = _opusGlobal.MainWebService.GetAllEnterprises();
                var enterprises = from r in dsEnterprises.Tables[0].AsEnumerable() select r;

                if (enterpriseId > 0)
                {
                    enterprises = from r in enterprises where r.Field<int?>("ActorID") == enterpriseId select r;
                }

                DataTable table = enterprises.CopyToDataTable();
                cboOrganization.ItemsSource = table.AsDataView();
                cboOrganization.DisplayMemberPath = "CompanyName";
                cboOrganization.SelectedIndex = 0;
                // EnterpriseID keeps the argument, and cboBusiness_SelectionChanged later passes
                // it to LoadEmployees.
                this.EnterpriseID = enterpriseId;
            }
            catch { }
        }

        private void LoadBusiness(int enterpriseId, int businessId, int employeeId)
        {
            try
            {
                // With no employee id, lists this enterprise's active-license businesses, narrowed
                // to one when businessId is positive. With an employee id, it instead shows the
                // business from that employee's row, matching the enterprise unless enterpriseId
                // is 0.
                if (employeeId <= 0) // Show all Licenses
                {
                    DataSet dsBusinesses = _opusGlobal.MainWebService.GetBusinessList();
                    dsBusinesses.Tables["Business"].Columns["ActorID"].ColumnName = "BusinessActorID";
                    var dtbBusinesses = from r in dsBusinesses.Tables[0].AsEnumerable()
                                        where r.Field<System.Boolean>("ActiveLicense") == true
                                        where r.Field<int?>("Enterprise_ID") == enterpriseId
                                        select r;

                    if (businessId > 0)
                    {
                        dtbBusinesses = from r in dtbBusinesses where r.Field<int?>("BusinessActorID") == businessId select r;
                    }

                    DataTable table = dtbBusinesses.CopyToDataTable();
                    cboBusiness.ItemsSource = table.AsDataView();
                    cboBusiness.DisplayMemberPath = "CompanyName";
                    cboBusiness.SelectedIndex = 0;
                }
                else // Show logged on customer
                {
                    DataSet dsCustomer = EmployeeManagement.GetAllEmployees(null, null, null, null, false);
                    // Renaming BusinessName to CompanyName lets the same DisplayMemberPath serve
                    // both sources of rows.
                    dsCustomer.Tables[0].Columns["BusinessName"].ColumnName = "CompanyName";

                    var Customer = from r in dsCustomer.Tables[0].AsEnumerable() where r.Field<int?>("ActorID") == employeeId select r;
                    Customer = from r in Customer where r.Field<int?>("EnterpriseActorID") == enterpriseId || enterpriseId == 0 select r;

                    DataTable TextFiltered = Customer.CopyToDataTable();

                    cboBusiness.ItemsSource = TextFiltered.AsDataView();
                    cboBusiness.DisplayMemberPath = "CompanyName";
                    cboBusiness.SelectedIndex = 0;
                }
            }
            catch { }
        }

        /// <summary>
        /// Each positive id adds one more filter. For example, enterpriseId 5, businessId 0 and
        /// employeeId 12 keeps rows with EnterpriseActorID 5 and ActorID 12. It runs from
        /// FillComboboxes and again on every business change.
        /// </summary>
        private void LoadEmployees(int enterpriseId, int businessId, int employeeId)
        {
            try
            {
                DataSet dsEmployees = EmployeeManagement.GetAllEmployees(null, null, null, null, false);
                dsEmployees.Tables[0].Columns["BusinessName"].ColumnName = "CompanyName";

                var employees = from r in dsEmployees.Tables[0].AsEnumerable() select r;

                if (enterpriseId > 0)
                {
                    employees = from r in employees where r.Field<int?>("EnterpriseActorID") == enterpriseId select r;
                }

                if (businessId > 0)
                {
                    employees = from r in employees where r.Field<int?>("BusinessActorID") == businessId select r;
                }

                if (employeeId > 0)
                {
                    employees = from r in employees where r.Field<int?>("ActorID") == employeeId select r;
                }

                // When no row matches, the provider list that was already shown stays in place.
                if (employees.Count() > 0)
                {
                    var savedEmployeeActorId = _initialEmployeeId;
                    var dataView = employees.CopyToDataTable().AsDataView();
                    cboProvider.ItemsSource = dataView;
                    cboProvider.DisplayMemberPath = "EmployeeDisplayedName";
                    // GetEmployeeIndex returns -1 when the saved employee is not in the list, and
                    // both -1 and 0 select the first row.
                    var employeeIndex = GetEmployeeIndex(savedEmployeeActorId, dataView);
                    cboProvider.SelectedIndex = employeeIndex > 0 ? employeeIndex : 0;
                }
            }
            catch { }
        }

        private Int32 GetEmployeeIndex(int employeeActorId, DataView dataView)
        {
            // Finds the row whose ActorID equals the id with a DataTable.Select filter and returns
            // its position in the table. FirstOrDefault gives null when nothing matches, and
            // IndexOf then returns -1. The view is built without a sort or filter, so the table
            // position equals the combo index.
            var expression = "ActorID = " + employeeActorId.ToString();
            return dataView.Table.Rows.IndexOf(dataView.Table.Select(expression).FirstOrDefault());
        }

        #endregion

        private void cboProvider_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            this.EnabledButtonConnect();
        }

        private void cboService_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            this.EnabledButtonConnect();
        }

        /// <summary>
        /// Reloads the provider list for the newly chosen business, passing the constructor's
        /// employee id so that employee is reselected if present. The type check skips a null
        /// selection or an item that is not a DataRowView.
        /// </summary>
        private void cboBusiness_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cboBusiness.SelectedItem != null && this.cboBusiness.SelectedItem.GetType() == typeof(DataRowView))
            {
                DataRow filter = ((DataRowView)this.cboBusiness.SelectedItem).Row;

                int selectedBusinessId = -1;

                // A DBNull BusinessActorID gives empty text, so TryParse fails and the reload is
                // skipped instead of throwing.
                if (Int32.TryParse(filter["BusinessActorID"].ToString(), out selectedBusinessId))
                {
                    this.LoadEmployees(this.EnterpriseID, selectedBusinessId, _initialEmployeeId);
                }
            }

            this.EnabledButtonConnect();
        }

        #endregion
    }
}
