/*
 * Lists county journal rows for a chosen business, optionally narrowed to one employee, one county
 * and a date span, lets the user tick rows and then creates one invoice per county from the ticked
 * rows. The constructor fills the business combo, sets both dates to today, builds the county list
 * with an "all" entry first, selects the active business and restores the patient-invoice
 * checkbox. GetData queries the rows and wraps each with the shared Counties list.
 * cmdInvoice_Click checks permission, asks for confirmation, calls InvoiceCounty for each county
 * with ticked rows, may print, then reloads. The checkbox setting is saved when the page unloads.
 */
#region

using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using Syncfusion.Windows.Controls.Grid;
using System;
using OPUS.Original;
using Rallavik.UI.Wpf.Properties;

#endregion

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmCountyInvoicing : pageBase
    {
        /// <summary>
        /// Cached county settings. Its first table supplies both the template row for the "all"
        /// entry and the real counties.
        /// </summary>
        private DataSet _dsCounty;

        /// <summary>
        /// Created lazily by GetCounties or GetData, whichever runs first, and then reused.
        /// </summary>
        private CountyController cc;
        /// <summary>
        /// Holds the ID returned by the last CreateInvoice call in InvoiceCounty; 0 there means the
        /// invoice was not created.
        /// </summary>
        public int FaktID = 0;

        public frmCountyInvoicing()
        {
            InitializeComponent();

            LoadBusinessCboItemOpus(cboBusiness, true, false, false, false, -1);

            radioBusiness.IsChecked = true;
            dateFrom.SelectedDate = DateTime.Today;
            dateTo.SelectedDate = DateTime.Today;

            GetCounties();
            // Runs after the business combo has been filled, since it searches that combo's items.
            SelectActiveBusiness();

            LoadSettings();
        }

        #region "List<>"

        public ObservableCollection<CountyJournalRow> Data { get; set; }

        public ObservableCollection<CountySettings> Counties { get; set; }

        #endregion

        private void LoadSettings()
        {
            // The cast assumes the stored value is a bool; SaveSettings writes the same key when
            // the page unloads.
            var patientInvoice = (bool)OpusGlobal.Instance().Setting.GetSetting(9000, (byte)OtherSettings.PrintPatientInvoice);
            chkPatientInvoice.IsChecked = patientInvoice;
        }

        private void SelectActiveBusiness()
        {
            // The loop has no break, so if several items share the ID the last one wins; if none
            // matches, the selection is left as it was.
            foreach (CboItemOpus item in cboBusiness.Items)
            {
                if (item.ID == OpusGlobal.Instance().ActiveBusiness.ActorID)
                    cboBusiness.SelectedItem = item;
            }
        }

        private void GetCounties()
        {
            if (cc == null)
                cc = new CountyController();

            // Only the first call queries the controller; later calls rebuild Counties from the
            // cached DataSet.
            if (_dsCounty == null)
                _dsCounty = cc.GetCountySettings();

          
            Counties = new ObservableCollection<CountySettings>();

            //Add all
            var newRow = _dsCounty.Tables[0].NewRow();
            newRow["ActorID"] = 0;
            newRow["CompanyName"] = Properties.Resources.frmCountyInvoicing_All;
            var settingAll = new CountySettings((int)newRow["ActorID"]);
            settingAll.SettingRow = newRow;
            Counties.Add(settingAll);

            foreach (DataRow settingRow in _dsCounty.Tables[0].Rows)
            {
                var setting = new CountySettings((int)settingRow["ActorID"]);
                setting.SettingRow = settingRow;
                Counties.Add(setting);
            }
          
            cboCounty.ItemsSource = Counties;
            cboCounty.DisplayMemberPath = "DisplayedName";
            // Index 0 is the "all" entry, so that is the default filter.
            cboCounty.SelectedIndex = 0;
        }

        private void cmdGetData_Click(object sender, RoutedEventArgs e)
        {
            GetData();
        }

        private void GetData()
        {
            if (cc == null)
                cc = new CountyController();

            // These defaults stand for "no filter" when an employee, county or date span is not
            // chosen.
            var busiID = 0;
            var empLicID = 0;
            var countyID = 0;

            var dateFromValue = DateTime.MinValue;
            var dateToValue = DateTime.MaxValue;

            busiID =
                OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(
                    ((CboItemOpus) cboBusiness.SelectedItem).ID);

            // The employee filter applies only when the employee radio is checked and an employee
            // is selected; otherwise empLicID stays 0.
            if (radioEmployee.IsChecked == true && cboEmployee.SelectedItem != null)
                empLicID =
                    OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(
                        ((CboItemOpus) cboEmployee.SelectedItem).ID);

            if (cboCounty.SelectedIndex > -1)
                countyID = ((CountySettings) cboCounty.SelectedItem).County_ID;

            // The To date is pushed to 23:59:59 of the same day, so rows from late that day fall
            // inside the span.
            if (chkDateFtomTo.IsChecked == true)
            {
                dateFromValue = dateFrom.SelectedDate.Value;
                dateToValue = dateTo.SelectedDate.Value;
                dateToValue = dateToValue.AddHours(23);
                dateToValue = dateToValue.AddMinutes(59);
                dateToValue = dateToValue.AddSeconds(59);
            }

            var dsCountyJournal = cc.GetCountyInvoiceData(busiID, empLicID, countyID, dateFromValue, dateToValue);


            Data = new ObservableCollection<CountyJournalRow>();
          

            // Each row receives the shared Counties list; the confirmation message later reads
            // each row's CountySetting.
            foreach (DataRow row in dsCountyJournal.Tables[0].Rows)
            {
                var countyRow = new CountyJournalRow(row, Counties);
                Data.Add(countyRow);
            }

            gridData.ItemsSource = Data;
            // The invoice button is enabled only once data is loaded. cmdInvoice_Click disables it
            // while invoicing, and the GetData call that follows enables it again.
            cmdInvoice.IsEnabled = true;

            RefreshView();

            // If the box was unchecked, chkSelectall_Checked ticks every new row. If it was
            // already checked, no Checked event fires and the rows keep the Invoice value they
            // were created with.
            chkSelectall.IsChecked = true;
        }

        private void RefreshView()
        {
            gridData.Model.View.Refresh();
        }

        private void cboBusiness_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Reloads the employee list for the newly chosen business.
            LoadEmployeeCboItemOpus(cboEmployee, true, ((CboItemOpus) cboBusiness.SelectedItem).ID, true, false, false, false, false, false, false);
        }

        private void cboEmployee_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Picking an employee switches the filter to employee mode.
            radioEmployee.IsChecked = true;
        }

        private void gridData_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Makes the double-clicked row's actor the active customer.
            OpusGlobal.Instance().ChangeActiveCustomer(this, ((CountyJournalRow) gridData.SelectedItem).ActorID,
                false, false, false);
        }

        private void cmdInvoice_Click(object sender, RoutedEventArgs e)
        {
            //permission
            if (!OpusGlobal.Instance().Permission.HasAccess(Entity.frmPatientCountyJournal, Permission.SaveDataRow))
            {
                var employeeRow =
                    OpusGlobal.Instance().MainWebService.GetEmployeeDynamicByID(
                        EmployeeDataSelection.PermissionInEmployeePage, OpusGlobal.Instance().ActiveUser.Employee_ID).Tables[0].Rows[0];
                var childRows = employeeRow.GetChildRows("EmployeeBusiness");

                // Acts as a found flag; it stays 0 when no child row matches the selected
                // business.
                var b = 0;

                foreach (var row in childRows)
                {
                    if (((CboItemOpus) cboBusiness.SelectedItem).ID == (int) row["Business_ID"])
                    {
                        b = 1;
                    }
                }

                if (b == 0)
                {
                    MessageBox.Show(Properties.Resources.frmCountyInvoicing_PermissionMessage);
                    return;
                }
            }
                
            if (UserMessage.ShowQuestion(CreateInvoiceConfirmationMessage(Data)) ==
                System.Windows.Forms.DialogResult.Yes)
            {
                cmdInvoice.IsEnabled = false;
                if (Data != null)
                {
                    // Rows are grouped by matching their CountyID to each entry's County_ID,
                    // giving one CreateInvoice call per county that has ticked rows.
                    foreach (var county in Counties)
                    {
                        var countyID = county.County_ID;

                        //Välj ut de personIDn vi ska fakturera
                        var IDs = Data.Where(row => row.Invoice == true && row.CountyID == countyID)
                            .Select(row => row.JournalRowID).ToList();

                        //Om någon är markerad
                        if (IDs.Count > 0)
                        {
                            //så fakturerar vi
                            var invoiceID = InvoiceCounty(county, IDs);
                            // InvoiceCounty returns -1 on failure, which skips printing.
                            if (invoiceID > 0)
                            {
                                // The patient-invoice choice is checked first, and continue skips
                                // the attachment check, so PrintAllInvoices runs at most once per
                                // invoice even when both boxes are ticked.
                                if (chkPatientInvoice.IsChecked.HasValue)
                                    if (chkPatientInvoice.IsChecked.Value)
                                    {
                                        PrintAllInvoices(invoiceID);
                                        continue;
                                    }
                                if (chkAttachment.IsChecked.HasValue)
                                    if (chkAttachment.IsChecked.Value)
                                        PrintAllInvoices(invoiceID);
                            }
                        }
                    }
                }

                // Reloads the grid after invoicing and re-enables the invoice button.
                GetData();
            }
        }

        private string CreateInvoiceConfirmationMessage(ObservableCollection<CountyJournalRow> invoiceData)
        {
            // Builds the distinct county names among ticked rows, sorted so the message lists them
            // alphabetically.
            var allCounties = new List<string>(invoiceData.Where(row => row.Invoice == true)
                .Select(row => row.CountySetting.DisplayedName).Distinct());

            allCounties.Sort();

            var message = "";

            foreach (var countyName in allCounties)
            {
                // iPatient counts distinct personal numbers and iInvoices counts all ticked rows.
                // For example, three ticked rows for two patients give 3 invoices and 2 patients,
                // both using plural texts; a count of 1 takes the singular text.
                var iPatient = invoiceData.Where(row => row.Invoice == true && row.CountySetting.DisplayedName == countyName)
                                         .Select(row => row.PersonalNo).Distinct().Count();
                var iInvoices = invoiceData.Where(row => row.Invoice == true && row.CountySetting.DisplayedName == countyName)
                                         .Select(row => row.PersonalNo).Count();

                var patientText = iPatient>1 ? Properties.Resources.frmCountyInvoicing_Patients:
                    Properties.Resources.frmCountyInvoicing_Patient;
                var invoiceText = iInvoices > 1 ? Properties.Resources.frmCountyInvoicing_Invoices :
                    Properties.Resources.frmCountyInvoicing_Invoice;
                var messageCounty = string.Format(
                    Properties.Resources.frmCountyInvoicing_InvoiceCountyLine, countyName, iInvoices,
                    invoiceText, iPatient, patientText);
                // Each county line is prefixed with a newline, so the message starts on a new
                // line.
                message += Environment.NewLine + messageCounty;
            }

            return string.Format(Properties.Resources.frmCountyInvoicing_InvoiceCount, message);
        }

        private void PrintAllInvoices(int InvoiceID)
        {
            Svensk.SEPrintAll(InvoiceID);
        }

        /// <summary>
        /// Creates the invoice from the ticked journal row IDs, the active employee, the selected
        /// business, the county and the active user. Any error text comes back through s and is
        /// shown to the user.
        /// </summary>
        public int InvoiceCounty(CountySettings county, List<int> IDs)
        {
            var ic = new InvoiceController();

            var businessAccount = ic.GetBusinessSettings(((CboItemOpus)cboBusiness.SelectedItem).ID);
            var s = "";
            FaktID = ic.CreateInvoice(IDs, OpusGlobal.Instance().ActiveEmployee.ELID, ((CboItemOpus) cboBusiness.SelectedItem).ID,
                county.County_ID,
                OpusGlobal.Instance().ActiveUser.UserID,
                ref s);

            if (FaktID == 0)
            {
                UserMessage.ShowError(s);
                return -1;
            }

            var bPrint = true;
            var bSwedishTranslation = false;
            var confirmSend = false;
            var confirmPrint = true;
            // AccountType "1" turns off the print confirmation; any other value, or no settings
            // row, keeps it on.
            if (businessAccount.Rows.Count > 0 && businessAccount.Rows[0]["AccountType"].ToString() == "1")
                confirmPrint = false;

            bool bNoPrint = false;
            // The flags are passed by ref, but their values after the call are not read.
            modFaktura.PrintSFaktura(FaktID, ref bPrint, ref bSwedishTranslation, ref confirmSend, ref confirmPrint, ref bNoPrint);

            return FaktID;
        }

        /// <summary>
        /// Ticks every loaded row, then refreshes the grid so the checkboxes redraw.
        /// </summary>
        private void chkSelectall_Checked(object sender, RoutedEventArgs e)
        {
            if (Data != null)
            {
                foreach (var row in Data)
                {
                    row.Invoice = true;
                }

                RefreshView();
            }
        }

        /// <summary>
        /// Unticks every loaded row, then refreshes the grid.
        /// </summary>
        private void chkSelectall_Unchecked(object sender, RoutedEventArgs e)
        {
            if (Data != null)
            {
                foreach (var row in Data)
                {
                    row.Invoice = false;
                }

                RefreshView();
            }
        }

        private void pageBase_Unloaded(object sender, RoutedEventArgs e)
        {
            SaveSettings();
        }

        private void SaveSettings()
        {
            var g = OpusGlobal.Instance();

            
            var patientInvoice = chkPatientInvoice.IsChecked.Value;
            // Stored under the same setting key that LoadSettings reads.
            g.Setting.SaveSetting(9000,(byte)OtherSettings.PrintPatientInvoice, patientInvoice);
        }

        /// <summary>
        /// A multi-click opens the selected row's customer. A single click in the column whose
        /// style description is "Note" opens a text dialog at the mouse to edit that row's note, up
        /// to 100 characters. Any exception is caught and the click does nothing.
        /// </summary>
        private void GridDataControl_CellClick_1(object sender, GridCellClickEventArgs e)
        {
            try
            {
                if (e.ClickCount > 1)
                {
                    OpusGlobal.Instance().ChangeActiveCustomer(this,
                        ((CountyJournalRow) gridData.SelectedItem).ActorID, false, false, false);
                }
                else
                {
                    if (gridData.VisibleColumns[e.ColumnIndex].ColumnStyle != null &&
                        gridData.VisibleColumns[e.ColumnIndex].ColumnStyle.Description == "Note")
                    {
                        
                        // Converts the page-relative mouse position to screen coordinates, which
                        // the dialog's Left and Top use.
                        var position = this.PointToScreen(Mouse.GetPosition(this));

                        var dlgText = new TextDialog();
                        dlgText.Left = position.X;
                        dlgText.Top = position.Y;

                        dlgText.ResponseText = ((CountyJournalRow) gridData.SelectedItem).Note;
                        dlgText.MaxLength = 100;
                        dlgText.ShowDialog();

                        // The note changes only when the dialog is confirmed; cancelling leaves it
                        // unchanged.
                        if (dlgText.DialogResult == true)
                        {
                            ((CountyJournalRow) gridData.SelectedItem).Note = dlgText.ResponseText;
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
