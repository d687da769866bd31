/*
 * Shows insurance settlement journal rows for a chosen business and treater, and lets the user
 * tick rows to print or transfer. GetData asks JournalController for the rows, converts them into
 * InsuranceSettlement objects in the shared field, and binds the grid to a new collection over
 * those same objects. Checkbox handlers and the select-all toggle change TransferSettlement on the
 * shared objects. Print and Transfer then read only the ticked rows. The combo box handlers turn
 * selections into ids for GetData, and the grid's sorting event records the column that Print
 * sorts by.
 */
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.Reports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CheckBox = System.Windows.Controls.CheckBox;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmInsuranceSettlementList.xaml
    /// </summary>
    public partial class frmInsuranceSettlementList : Rallavik.UI.Wpf.Base.frmBase
    {
        /// <summary>
        /// Holds the only list of settlement objects. The grid's collection holds the same object
        /// references, so a changed TransferSettlement flag is seen by the grid, Print and Transfer
        /// alike.
        /// </summary>
        private List<InsuranceSettlement> allInsurensSettlementNotTransfered;
        /// <summary>
        /// SortMemberPath of the last column the grid sorted on; stays empty until the user sorts.
        /// </summary>
        private string orderBy = "";
        public frmInsuranceSettlementList()
        {
            InitializeComponent();
            // Id 0 is the value the "<All>" combo rows carry, so the first load is unfiltered.
            this.GetData(0, 0);
            this.FillBusinessComboBox();
            this.FillTreatersComboBox(0);
            // Must follow GetData, because test iterates list.ItemsSource, and a foreach over a
            // null source throws.
            this.test();
        }

        private List<InsuranceSettlement> FromDataSetToList(DataSet ds)
        {
            List<InsuranceSettlement> insuranceSettlements = new List<InsuranceSettlement>();
            InsuranceSettlement insuranceSettlement;
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                // Direct casts: a column holding DBNull or a non-double value throws
                // InvalidCastException and stops the whole conversion.
                double FkHon2 = (double)row["FkHon2"];
                double FkHon = (double)row["FkHon"];

                insuranceSettlement = new InsuranceSettlement();

                // Deductible is the gap between the two amounts. For example, FkHon2 500 and FkHon
                // 350 give 150, and RefundAmount gets the 350.
                insuranceSettlement.Deductible = FkHon2 - FkHon;
                insuranceSettlement.Journal_ID = (int)row["ID"];
                insuranceSettlement.PatientID = (int)row["PID"];
                insuranceSettlement.EmployeeLicenseID = (int)row["BID"];
                insuranceSettlement.BusinessLicenseID = (int)row["RID"];
                insuranceSettlement.PatientName = row["PatientName"].ToString();
                insuranceSettlement.RefundAmount = FkHon;
                // Keeps the first ten characters of the value's text; text shorter than ten
                // characters throws ArgumentOutOfRangeException.
                insuranceSettlement.SettlementDate = row["Dato"].ToString().Substring(0, 10);
                insuranceSettlement.TreatmentForm = row["TreatmentForm"].ToString();
                insuranceSettlement.Charge = row["Debitering"].ToString();
                insuranceSettlement.Distribution = row["Fordeling"].ToString();
                insuranceSettlement.Status = row["Status"].ToString();
                insuranceSettlement.InsuranceSystem = (int)row["InsuranceSystem"];
                // Every row starts ticked; test is what unticks rows that fail its checks.
                insuranceSettlement.TransferSettlement = true;
                insuranceSettlement.Dekningstype = row["Dekningstype"].ToString();
                insuranceSettlement.CustomerNo = (int)row["CustomerNo"];
                insuranceSettlement.EmployeeNo = row["EmployeeNo"].ToString();
                // Display name is number, space, name, e.g. EmployeeNo "12" and name "X" give "12
                // X".
                insuranceSettlement.EmployeeName = (insuranceSettlement.EmployeeNo + " " + row["EmployeeName"].ToString());

                insuranceSettlements.Add(insuranceSettlement);
            }

            return insuranceSettlements;
        }

        private void GetData(int businessLicenseID, int employeeID)
        {
            JournalController journalController = new JournalController();
            var ds = journalController.GetInsuranceSettlementJournalRows(businessLicenseID, employeeID);

            // The DataSet returned here, not ds, is what gets converted, so its first table must
            // carry every column FromDataSetToList reads.
            var treatmentForms = journalController.GetTreatmentForm(ds);

            this.allInsurensSettlementNotTransfered = this.FromDataSetToList(treatmentForms);
            // A new collection each load replaces the grid's source entirely.
            this.list.ItemsSource = new ObservableCollection<InsuranceSettlement>(this.allInsurensSettlementNotTransfered);
        }

        private void Print(object sender, RoutedEventArgs e)
        {
            // Only ticked rows are printed.
            var x = this.allInsurensSettlementNotTransfered.Where(a => a.TransferSettlement);

            List<InsuranceSettlement> l;

            // Sorting is always ascending, whatever direction the grid shows, and an empty or
            // unlisted path keeps the list's own order.
            switch (this.orderBy)
            {
                case "EmployeeName":
                    l = x.OrderBy(a => a.EmployeeName).ToList();
                    break;
                case "CustomerNo":
                    l = x.OrderBy(a => a.CustomerNo).ToList();
                    break;
                case "PatientName":
                    l = x.OrderBy(a => a.PatientName).ToList();
                    break;
                case "SettlementDate":
                    l = x.OrderBy(a => a.SettlementDate).ToList();
                    break;
                case "Dekningstype":
                    l = x.OrderBy(a => a.Dekningstype).ToList();
                    break;
                case "TreatmentForm":
                    l = x.OrderBy(a => a.TreatmentForm).ToList();
                    break;
                case "RefundAmount":
                    l = x.OrderBy(a => a.RefundAmount).ToList();
                    break;
                default:
                    l = x.Select(a => a).ToList();
                    break;
            }

            // The same list goes to the report constructor and to its DataSource.
            rptInsuranceSettlements rpt = new rptInsuranceSettlements(l)
            {
                DataSource = l,
            };

            // Report headers use the combo boxes' displayed text, e.g. "<All>" when nothing is
            // filtered.
            rpt.SetHeaders(this.cbBusiness.Text, this.cbTreaters.Text);

            PrintUI.PrintReport(rpt, PrintType.Direct, true);
        }

        private void Transfer(object sender, RoutedEventArgs e)
        {
            this.Cursor = Cursors.Wait;
            JournalController journalController = new JournalController();

            try
            {
                // Materialised before the reload so the count in the message still refers to the
                // rows sent.
                var satteUtTilFrisk = this.allInsurensSettlementNotTransfered.Where(a => a.TransferSettlement).ToList();

                journalController.InsertInsuranceSettlementJournalRow(satteUtTilFrisk);

                // Reloads with both ids 0, whatever the combo boxes show.
                this.GetData(0, 0);

                MessageBox.Show(satteUtTilFrisk.Count.ToString() + " oppgjør er overført");
            }
            catch (Exception ex)
            {
                // If the insert throws, the reload and count message are skipped and only the
                // exception text is shown.
                MessageBox.Show(ex.Message);
            }

            // Placed after the try/catch so the cursor is restored on failure as well.
            this.Cursor = Cursors.Arrow;
        }

        private void Cancel(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void SelectCheckBox_Click(object sender, RoutedEventArgs e)
        {
            if ((sender as CheckBox).IsChecked.Value)
            {
                // Ticking all is followed by test, so rows failing its checks come back unticked;
                // unticking needs no such pass.
                this.SelectAll();
                this.test();
                return;
            }

            this.UnSelectAll();
        }

        private void SelectAll()
        {
            if (this.allInsurensSettlementNotTransfered != null)
            {
                // Flags are set on the shared objects, then the grid is rebound so every checkbox
                // shows the new value.
                this.allInsurensSettlementNotTransfered.ForEach(a => a.TransferSettlement = true);
                this.list.ItemsSource = new ObservableCollection<InsuranceSettlement>(this.allInsurensSettlementNotTransfered);
            }
        }

        private void UnSelectAll()
        {
            if (this.allInsurensSettlementNotTransfered != null)
            {
                this.allInsurensSettlementNotTransfered.ForEach(a => a.TransferSettlement = false);
                this.list.ItemsSource = new ObservableCollection<InsuranceSettlement>(this.allInsurensSettlementNotTransfered);
            }
        }

        protected void HandleDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var dataGrid = sender as DataGrid;
            if (dataGrid == null) return;

            // Uses the item of the current cell rather than the clicked point.
            var insurenceSettlement = dataGrid.CurrentCell.Item as InsuranceSettlement;
            if (insurenceSettlement == null) return;

            // Open customer
            OpusGlobal.Instance().ChangeActiveCustomer(this, ActorType.Customer, insurenceSettlement.PatientID, true, true, false, false);
        }

        private void FillBusinessComboBox()
        {
            try
            {
                // Note that all business pending that never have been active is filtered out
                System.Data.DataTable dt = OpusGlobal.Instance().MainWebService.GetBusinessList().Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") == true).CopyToDataTable();

                // Insert all businesses
                DataRow allRow = dt.NewRow();
                // The "<All>" row gets id 0 and goes first, so the default selection means no
                // business filter.
                allRow["DisplayedName"] = "<" + OPUS.UI.General.Properties.Resources.ResText_All + ">";
                allRow["BusinessLicenseID"] = 0;
                dt.Rows.InsertAt(allRow, 0);

                this.cbBusiness.ItemsSource = dt.AsDataView();
                // Setting SelectedIndex raises SelectionChanged, which cbBusiness_SelectionChanged
                // handles.
                this.cbBusiness.SelectedIndex = 0;
            }
            catch (Exception)
            { }
        }

        private void FillTreatersComboBox(int businessId)
        {
            try
            {
                // Called with 0 from the constructor before any business is chosen.
                System.Data.DataTable dt = OpusGlobal.Instance().FilterEmployeeBusiness(businessId, false).ToTable();

                // Insert all treaters
                DataRow allRow = dt.NewRow();
                allRow["DisplayedName"] = "<" + OPUS.UI.General.Properties.Resources.ResText_All + ">";
                // The all-row sets only Employee_ID; its other columns stay DBNull.
                allRow["Employee_ID"] = 0;
                dt.Rows.InsertAt(allRow, 0);

                this.cbTreaters.ItemsSource = dt.AsDataView();
                this.cbTreaters.SelectedIndex = 0;
            }
            catch (Exception)
            { }
        }

        private void cbBusiness_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Reads ActorID, not BusinessLicenseID. For the "<All>" row this column is DBNull,
            // whose text is empty, so TryParse fails and the treater list is left unchanged.
            var row = ((DataRowView)this.cbBusiness.SelectedItem).Row;

            int defaultId = 0;

            if (int.TryParse(row["ActorID"].ToString(), out defaultId))
            {
                this.FillTreatersComboBox(defaultId);
            }
        }

        private void cbTreaters_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            int businessID = 0;

            if (this.cbBusiness.SelectedItem != null)
            {
                // The "<All>" business row yields 0 here.
                businessID = int.Parse(((DataRowView)(this.cbBusiness.SelectedItem)).Row["BusinessLicenseID"].ToString());
            }

            int treaterID = 0;

            if (this.cbTreaters.SelectedItem != null)
            {
                try
                {
                    // EmployeeLicenseID is not set on the "<All>" row, so int.Parse gets empty
                    // text and throws. The catch keeps treaterID at 0, which means all treaters.
                    treaterID = int.Parse(((DataRowView)(this.cbTreaters.SelectedItem)).Row["EmployeeLicenseID"].ToString());
                }
                catch
                { }
            }

            // Each treater change reloads the grid, which replaces the shared list and its flags.
            this.GetData(businessID, treaterID);
        }

        private void test()
        {
            foreach (InsuranceSettlement a in this.list.ItemsSource)
            {
                // A row with an empty TreatmentForm or Dekningstype is unticked.
                if (a.TreatmentForm == "" || a.Dekningstype == "")
                {
                    a.TransferSettlement = false;
                }

                // A row whose Distribution is one of these listed values is unticked.
                if (a.Distribution == "3" || a.Distribution == "14" || a.Distribution == "16" || a.Distribution == "27")
                {
                    a.TransferSettlement = false;
                }
            }
        }

        private void checkBox_Click(object sender, RoutedEventArgs e)
        {
            var checkBox = sender as CheckBox;

            // Tag must hold the row's Journal_ID as an int. Find returns the first row with that
            // id.
            var id = (int)checkBox.Tag;

            if (checkBox.IsChecked.Value)
            {
                this.allInsurensSettlementNotTransfered.Find(a => a.Journal_ID == id).TransferSettlement = true;
            }
            else
            {
                this.allInsurensSettlementNotTransfered.Find(a => a.Journal_ID == id).TransferSettlement = false;
            }

        }

        private void list_Sorting(object sender, DataGridSortingEventArgs e)
        {
            DataGridColumn dgc = e.Column;

            // Only the column path is stored; Print applies it when it runs.
            this.orderBy = dgc.SortMemberPath;
        }
    }
}
