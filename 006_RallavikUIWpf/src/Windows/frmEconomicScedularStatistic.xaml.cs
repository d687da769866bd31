/*
 * Builds per-employee economic and scheduling statistics for a chosen enterprise, business or
 * employee over a date range or year, shows them in a Syncfusion grid and exports them to Excel.
 * GetData selects matching employee–business links, then for each link awaits
 * CreateEconomicSchedularStatistic, which runs one five-result-set SQL batch off the UI thread.
 * SetTableNames names those result sets by position, and the Get… helpers reduce them to the
 * fields of one row. Rows are appended to the shared Data collection as they arrive while a
 * progress bar advances. Column visibility is kept as a per-column flag string in the settings
 * store, and export temporarily strips currency cell styles from the grid.
 */
using OPUS.UI.General;
using Syncfusion.Windows.Controls.Grid.Converter;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Linq;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmEconomicScedularStatistic : Rallavik.UI.Wpf.Base.pageBase
    {
        /// <summary>
        /// Rows bound to gridData; GetData replaces it with a new collection on every run, and
        /// PrepareGridToExport binds the export grid to the same collection.
        /// </summary>
        public ObservableCollection<EconomicSchedularStatisticsRow> Data { get; set; }
        /// <summary>
        /// One character per grid column, in column order: "1" shows the column and any other
        /// character hides it. GetVisibleColumnsSetting pads it with "1" to at least the column
        /// count; for example "1011" with four columns hides only the second column.
        /// </summary>
        string _columnSetting;
        /// <summary>
        /// Only read in Page_Unloaded, where it is handed to the global minimize call; nothing in
        /// this page assigns it.
        /// </summary>
        public bool IsStartedFromElderix;

        /// <summary>
        /// Order matters: cboBusiness is only filled in cboEnterprise_SelectionChanged, so the
        /// enterprise list is loaded and selected before SelectActiveBusiness searches the business
        /// list.
        /// </summary>
        public frmEconomicScedularStatistic()
        {
            InitializeComponent();

            LoadEnterpriseCboItemOpus(cboEnterprise);
            SelectActiveEnterprise();
            // The business scope is the default, so a first manual search filters on the active
            // business.
            radioBusiness.IsChecked = true;
            SelectActiveBusiness();

            dateFrom.SelectedDate = DateTime.Today;
            dateTo.SelectedDate = DateTime.Today;
            FillCboYear();

            // Column flags are applied before the first GetData so the grid starts with the stored
            // visibility and Auto widths.
            GetVisibleColumnsSetting();
            // The initializing pass runs a query matching no employees, which binds the grid to an
            // empty collection without computing statistics; errors in this pass are not shown.
            GetData(true);
        }

        /// <summary>
        /// Adds ten items, newest first, each with the year as both ID and text: if the current
        /// year is Y, items Y down to Y-9 are added and Y is selected.
        /// </summary>
        private void FillCboYear()
        {
            var year = DateTime.Now.Year;

            // The loop stops when year reaches the current year minus 10, so that year is
            // excluded.
            while (year > DateTime.Now.Year - 10)
            {
                cboYear.Items.Add(new CboItemOpus(year, year.ToString()));
                year--;
            }

            cboYear.SelectedIndex = 0;
        }

        /// <summary>
        /// Selects the first item whose ID equals the active enterprise's ActorID and returns at
        /// once; when nothing matches, the first item is selected instead.
        /// </summary>
        private void SelectActiveEnterprise()
        {
            foreach (CboItemOpus item in cboEnterprise.Items)
            {
                if (item.ID == OPUS.Global.OpusGlobal.Instance().ActiveEnterprise.ActorID)
                {
                    cboEnterprise.SelectedItem = item;
                    return;
                }
            }
            cboEnterprise.SelectedIndex = 0;
        }

        /// <summary>
        /// Unlike SelectActiveEnterprise there is no early return and no fallback: the last
        /// matching item wins, and with no match the current selection is left as it is.
        /// </summary>
        private void SelectActiveBusiness()
        {
            foreach (CboItemOpus item in cboBusiness.Items)
            {
                if (item.ID == OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID)
                {
                    cboBusiness.SelectedItem = item;
                }
            }
        }

        private void cmdSettings_Click(object sender, RoutedEventArgs e)
        {
            UpdateVisibleColumnsSetting();
        }

        /// <summary>
        /// Collects the header of every entry in VisibleColumns, hidden ones included, so positions
        /// match the flag string, and lets the column dialog edit the current flags.
        /// </summary>
        private void UpdateVisibleColumnsSetting()
        {
            var allColumns = new List<string>();
            foreach (var item in gridData.VisibleColumns)
            {
                allColumns.Add(item.HeaderText);
            }

            var frm = new OPUS.Original.frmChooseColumns(allColumns, _columnSetting);
            // Any result other than OK leaves the setting and the columns unchanged; the dialog is
            // disposed on both paths.
            if (frm.ShowDialog() != System.Windows.Forms.DialogResult.OK)
            {
                frm.Dispose();
                return;
            }

            // A fresh copy of setting group 9000 is read, the one entry is replaced and the whole
            // group is saved back through the global settings object.
            var setting = new OPUS.Global.OpusSetting(false).GetSettingGroup(9000);
            _columnSetting = frm.Setting;
            setting[OPUS.Main.OtherSettings.frmEconomicScedularStatisticsShownColumns].Value = _columnSetting;
            OPUS.Global.OpusGlobal.Instance().Setting.SaveSettingGroup(setting);
            frm.Dispose();

            // Applies the new flags by index: column i is shown only when character i is "1".
            // Unlike SetVisibleColumns, widths are not reset here.
            for (var i = 0; i < gridData.VisibleColumns.Count; i++)
            {
                gridData.VisibleColumns[i].IsHidden = _columnSetting.Substring(i, 1) == "1" ? false : true;
            }
        }

        /// <summary>
        /// Reads the stored flag string and pads it with "1" until it covers every column; for
        /// example a stored "10" with four columns becomes "1011". Longer strings are kept, and
        /// their extra characters are ignored because the loops only run up to the column count.
        /// </summary>
        private void GetVisibleColumnsSetting()
        {
            var setting = new OPUS.Global.OpusSetting(false).GetSettingGroup(9000);
            _columnSetting = setting[OPUS.Main.OtherSettings.frmEconomicScedularStatisticsShownColumns].ValueToString();

            while (_columnSetting.Length < gridData.VisibleColumns.Count)
            {
                _columnSetting = _columnSetting + "1";
            }

            SetVisibleColumns();
        }

        /// <summary>
        /// Besides showing or hiding each column by its flag, resets every column width to Auto.
        /// </summary>
        private void SetVisibleColumns()
        {
            for (var i = 0; i < gridData.VisibleColumns.Count; i++)
            {
                gridData.VisibleColumns[i].IsHidden = _columnSetting.Substring(i, 1) == "1" ? false : true;
                gridData.VisibleColumns[i].Width = new Syncfusion.Windows.Controls.Grid.GridDataControlLength(1.0, Syncfusion.Windows.Controls.Grid.GridControlLengthUnitType.Auto);
            }
        }

        private void cmdGetData_Click(object sender, RoutedEventArgs e)
        {
            GetData();
        }

        /// <summary>
        /// Builds the employee selection from the scope radio buttons, loads the matching
        /// employee–business rows, resolves the period, then computes and appends one statistics
        /// row per employee row. When initializeGrid is true the selection matches nothing and
        /// errors are swallowed. The wait cursor and the disabled button are restored in finally,
        /// even after an error.
        /// </summary>
        private async void GetData(bool initializeGrid = false)
        {
            try
            {
                Mouse.OverrideCursor = Cursors.Wait;
                // Keeps the button from starting another run while this one's awaits are still
                // appending to Data.
                cmdGetData.IsEnabled = false;

                var employee_ID = 0;
                var businessLicenseID = 0;
                var employeeLicenseID = 0;

                var sql = new StringBuilder();
                var parameters = new List<SqlParameter>();

                // These defaults are always overwritten by the period branch below before they are
                // used.
                var fromDate = DateTime.MinValue;
                var toDate = DateTime.MaxValue;

                // Starta med tom lista
                sql.Append("SELECT * \n");
                // Joins each employee to every business it is linked to, so an employee linked to
                // two businesses yields two rows and two statistics rows. GetParameters later
                // reads Employee_ID, EmployeeLicenseID, Business_ID and BusinessLicenseID from
                // these SELECT * rows.
                sql.Append("FROM   Employee \n");
                sql.Append("       JOIN lnkEmployeeBusiness \n");
                sql.Append("         ON Employee.ActorID = lnkEmployeeBusiness.Employee_ID \n");
                sql.Append("       JOIN Business \n");
                sql.Append("         ON lnkEmployeeBusiness.Business_ID = Business.ActorID ");

                
                // The branches below start the WHERE clause that the unconditional ActiveLicense
                // condition after the if extends.
                if (!initializeGrid)
                {
                    // Skapa urval
                    if (radioAll.IsChecked == true || (radioEnterprise.IsChecked == true && cboEnterprise.SelectedItem != null))
                    {
                        // The enterprise filter applies only in enterprise scope with a positive
                        // selected ID, and that ID is bound as @Enterprise_ID. The radioAll scope,
                        // or an enterprise ID of 0 or less, gives WHERE 1=1, which selects every
                        // linked employee.
                        if (radioEnterprise.IsChecked == true && ((CboItemOpus)cboEnterprise.SelectedItem).ID > 0)
                        {
                            employee_ID = ((CboItemOpus)cboEnterprise.SelectedItem).ID;
                            sql.Append(@" WHERE Business.Enterprise_ID = @Enterprise_ID ");
                            parameters.Add(new SqlParameter("@Enterprise_ID", employee_ID));
                        }
                        else
                        {
                            sql.Append(@" WHERE 1=1");
                        }
                    }
                    else if (radioBusiness.IsChecked == true && cboBusiness.SelectedItem != null)
                    {
                        // The selected business's actor ID is turned into its license ID because
                        // the filter compares Business.BusinessLicenseID.
                        businessLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(((CboItemOpus)cboBusiness.SelectedItem).ID);

                        sql.Append(@" WHERE Business.BusinessLicenseID = @BLID");
                        parameters.Add(new SqlParameter("@BLID", businessLicenseID));
                    }
                    else if (radioEmployee.IsChecked == true && cboEmployee.SelectedItem != null)
                    {
                        // In employee scope "activeBusiness" limits the search to the selected
                        // business's license. Any other value builds an IN list with one parameter
                        // per business in cboBusiness: three items give "@BLID0,@BLID1,@BLID2"
                        // plus three parameters, each license ID looked up separately.
                        if (cboEmployeeActiveOrAllBusiness.SelectedValue.ToString() == "activeBusiness")
                        {
                            businessLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(((CboItemOpus)cboBusiness.SelectedItem).ID);
                            sql.Append(@" WHERE Business.BusinessLicenseID = @BLID");
                            parameters.Add(new SqlParameter("@BLID", businessLicenseID));
                        }
                        else // all businesses
                        {
                            string businessLicenses = "";
                            for (var i = 0; i < cboBusiness.Items.Count; i++)
                            {
                                businessLicenses += "@BLID" + i;
                                parameters.Add(new SqlParameter("@BLID" + i, OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(((CboItemOpus)cboBusiness.Items[i]).ID)));
                                if (i + 1 < cboBusiness.Items.Count) {
                                    businessLicenses += ",";
                                }
                            }
                            sql.Append($@" WHERE Business.BusinessLicenseID IN ({businessLicenses})");
                        }

                        // Index 0 is skipped, so only a selection after the first item adds the
                        // employee license filter; at index 0 every active employee of the chosen
                        // businesses is returned.
                        if (cboEmployee.SelectedIndex > 0)
                        {
                            employeeLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(((CboItemOpus)cboEmployee.SelectedItem).ID);

                            sql.Append(@" AND Employee.EmployeeLicenseID = @ELID");
                            parameters.Add(new SqlParameter("@ELID", employeeLicenseID));
                        }
                    }
                }
                else
                {
                    // 1=0 matches no rows, so the statistics loop does not run and the grid is
                    // just bound to an empty Data.
                    sql.Append(" WHERE 1=0 ");
                }

                // Appended in every case, so only employees with ActiveLicense = 1 are returned.
                sql.Append(" AND Employee.ActiveLicense = 1");

                // Runs synchronously on the UI thread, unlike the per-employee batches, which go
                // through Task.Run.
                var employees = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters, null, 30);

                // Each run starts from a new collection, dropping earlier rows, and RefreshView
                // makes the grid show the empty list before rows are added.
                Data = new ObservableCollection<EconomicSchedularStatisticsRow>();
                gridData.ItemsSource = Data;
                RefreshView();

                progBar.Minimum = 0;
                progBar.Value = 0;
                // One progress step per employee row, taken whether or not the row ends up shown.
                progBar.Maximum = employees.Tables[0].Rows.Count;

                // The end of the period is the start of the day after the last chosen day: from
                // and to both set to day D give D 00:00 to D+1 00:00. A null date picker value
                // throws here and goes to the catch block.
                if (radioFromTo.IsChecked == true)
                {
                    fromDate = dateFrom.SelectedDate.Value;

                    if (chkTo.IsChecked == true)
                    {
                        // With chkTo checked the range ends after dateTo; otherwise it covers only
                        // the from day.
                        toDate = dateTo.SelectedDate.Value.AddDays(1);
                    }
                    else
                    {
                        toDate = dateFrom.SelectedDate.Value.AddDays(1);
                    }
                }
                else
                {
                    // Year mode runs from 1 January of the chosen year to 1 January of the next
                    // year.
                    var year = ((CboItemOpus)cboYear.SelectedItem).ID;
                    fromDate = new DateTime(year, 1, 1);
                    toDate = new DateTime(year + 1, 1, 1);
                }

                // Rows are processed one at a time; each await resumes on the UI thread, so Data,
                // the grid and the progress bar are only touched from that thread.
                foreach (DataRow row in employees.Tables[0].Rows)
                {
                    var statisticsRow = await CreateEconomicSchedularStatistic(row, fromDate, toDate);

                    // Unless chkShowAll is checked, a row is kept only when its own ContainsValues
                    // returns true.
                    if (chkShowAll.IsChecked == true || statisticsRow.ContainsValues())
                    {
                        Data.Add(statisticsRow);
                        RefreshView();
                    }

                    // Math.Min keeps the progress value from passing Maximum.
                    progBar.Value = Math.Min(progBar.Value + 1, progBar.Maximum);
                }
            }
            catch (Exception exc)
            {
                // Outside the initializing pass errors go to the shared handler; rows added before
                // the failure stay in the grid.
                if (!initializeGrid)
                {
                    Rallavik.UI.Wpf.Base.BaseHelper.HandleError(exc);
                }
            }
            finally
            {
                Mouse.OverrideCursor = null;
                cmdGetData.IsEnabled = true;
            }
        }

        /// <summary>
        /// Runs one batch per employee–business row on a pool thread so the UI stays responsive.
        /// The result sets are named by position, so the statement order in GetSqlString and the
        /// names in SetTableNames must stay aligned with what each Get… helper reads.
        /// </summary>
        private async Task<EconomicSchedularStatisticsRow> CreateEconomicSchedularStatistic(DataRow row, DateTime fromDate, DateTime toDate)
        {
            var ds = await Task.Run<DataSet>(() =>
            {
                return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(GetSqlString(), null, GetParameters(row, fromDate, toDate), null, 0);
            });

            ds = SetTableNames(ds);

            // Cash, Card, PG, BG, Depreciated and FK flip the sign of their sums: a journal SumHon
            // of -500 for Kode 2000 shows as a Cash value of 500. The other fields keep the sign
            // they have in the data.
            return new EconomicSchedularStatisticsRow(row)
            {
                TotalFees = GetTotalFees(ds),
                Cash = (-1) * GetCash(ds),
                Card = (-1) * GetCard(ds),
                PG = (-1) * GetPG(ds),
                BG = (-1) * GetBG(ds),
                Invoiced = GetInvoiced(ds),
                NotInvoiced = GetNotInvoiced(ds),
                Depreciated = (-1) * GetDepreciated(ds),
                Finance = GetFinance(ds),
                Technician = GetTechnician(ds),
                Sales = GetSales(ds),
                FK = (-1) * GetFK(ds),
                ActivePatients = GetActivePatients(ds),
                NewPatients = GetNewPatients(ds),
                QuittedPatients = GetQuittedPatients(ds),
                ScheduledTime = GetScheduledTime(ds),
                BlueBookingTime = GetBlueBookingTime(ds),
                PatientTime = GetPatientTime(ds),
                MissedTime = GetMissedTime(ds),
                CancelledTime = GetCancelledTime(ds),
                PatientsCurrentPeriod = GetPatientsCurrentPeriod(ds)
            };
        }

        /// <summary>
        /// Adds SumHon for Kode values from 24000 up to but not including 30000, except 25200, plus
        /// Kode 3100. For example, rows 24010 (100), 25200 (50) and 3100 (20) give 120. 25200 is
        /// summed separately by GetSales, while 27500 and 29397 are also added by GetTechnician.
        /// </summary>
        private double GetTotalFees(DataSet ds)
        {
            double totalFees = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                int kod = OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]);

                if ((kod >= 24000 && kod < 30000 && kod != 25200) || kod == 3100)
                {
                    totalFees += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return totalFees;
        }

        /// <summary>
        /// JournalSums is grouped by Kode, CodeX and Fakturert, so one Kode can span several rows;
        /// this and the other single-code helpers add up every matching row. Here the code is 2000.
        /// </summary>
        private double GetCash(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2000)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        private double GetCard(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2100)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Code 2300 rows are selected in the SQL by RefDato rather than Dato.
        /// </summary>
        private double GetPG(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2300)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Code 2200 rows, like 2300, are selected in the SQL by RefDato rather than Dato.
        /// </summary>
        private double GetBG(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2200)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// No Kode filter: every row of the fifth result set counts, and that set only holds
        /// journal rows whose FaktID points at a Betaling row dated in the period.
        /// </summary>
        private double GetInvoiced(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["FaktJournal"].Rows)
            {
                val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
            }

            return val;
        }

        /// <summary>
        /// Counts rows of any Kode whose Fakturert value reads false.
        /// </summary>
        private double GetNotInvoiced(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (!OPUS.General.OpusConvertDBNull.NullToBool(queryRow["Fakturert"]))
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        private double GetDepreciated(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2400)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Sums codes 2500, 2600 and 3200; unlike the payment helpers, the sign is kept.
        /// </summary>
        private double GetFinance(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2500 ||
                    OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 2600 ||
                    OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 3200
                    )
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Adds SumTechnicanAmount from every row regardless of Kode, plus SumHon for codes 27500
        /// and 29397. A 27500 row with SumHon 300 and SumTechnicanAmount 40 contributes 340.
        /// </summary>
        private double GetTechnician(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                int kod = OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]);

                val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumTechnicanAmount"]);

                if (kod == 27500 || kod == 29397)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Sums code 25200, the one code in the 24000–29999 range that GetTotalFees leaves out.
        /// </summary>
        private double GetSales(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 25200)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// Sums code 32001; CreateEconomicSchedularStatistic flips its sign.
        /// </summary>
        private double GetFK(DataSet ds)
        {
            double val = 0;

            foreach (DataRow queryRow in ds.Tables["JournalSums"].Rows)
            {
                if (OPUS.General.OpusConvertDBNull.NullToInt(queryRow["Kode"]) == 32001)
                {
                    val += OPUS.General.OpusConvertDBNull.NullToDouble(queryRow["SumHon"]);
                }
            }

            return val;
        }

        /// <summary>
        /// The patient-count statement consists only of scalar subqueries, so it returns exactly
        /// one row, and Rows[0] is always present.
        /// </summary>
        private double GetActivePatients(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["PatientCount"].Rows[0]["ActivePatients"]);
        }

        private double GetNewPatients(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["PatientCount"].Rows[0]["NewPatients"]);
        }

        private double GetQuittedPatients(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["PatientCount"].Rows[0]["QuittedPatients"]);
        }

        /// <summary>
        /// Minutes become hours by double division: 90 minutes gives 1.5.
        /// </summary>
        private double GetScheduledTime(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Workperiod"].Rows[0]["Minutes"]) / 60;
        }

        /// <summary>
        /// The third statement is a single row of scalar subqueries whose sums are minutes,
        /// converted here to hours; a subquery over no rows returns NULL.
        /// </summary>
        private double GetBlueBookingTime(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Schedular"].Rows[0]["BlueBookingTime"]) / 60;
        }

        private double GetPatientTime(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Schedular"].Rows[0]["PatientTime"]) / 60;
        }

        private double GetMissedTime(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Schedular"].Rows[0]["MissedTime"]) / 60;
        }

        private double GetCancelledTime(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Schedular"].Rows[0]["CancelledTime"]) / 60;
        }

        /// <summary>
        /// A count of bookings, so unlike the time helpers it is not divided by 60.
        /// </summary>
        private double GetPatientsCurrentPeriod(DataSet ds)
        {
            return OPUS.General.OpusConvertDBNull.NullToDouble(ds.Tables["Schedular"].Rows[0]["PatientsCurrentPeriod"]);
        }

        /// <summary>
        /// Names the five result sets by position, so the batch must return at least five tables in
        /// the order GetSqlString writes them.
        /// </summary>
        private DataSet SetTableNames(DataSet ds)
        {
            ds.Tables[0].TableName = "JournalSums";
            ds.Tables[1].TableName = "Workperiod";
            ds.Tables[2].TableName = "Schedular";
            ds.Tables[3].TableName = "PatientCount";
            ds.Tables[4].TableName = "FaktJournal";

            return ds;
        }

        private List<SqlParameter> GetParameters(DataRow row, DateTime fromDate, DateTime toDate)
        {
            return new List<SqlParameter>
            {
                new SqlParameter("@fromDate", fromDate),
                new SqlParameter("@toDate", toDate),
                new SqlParameter("@Employee_ID", row["Employee_ID"]),
                new SqlParameter("@ELID", row["EmployeeLicenseID"]),
                new SqlParameter("@Business_ID", row["Business_ID"]),
                new SqlParameter("@BLID", row["BusinessLicenseID"])
            };
        }

        /// <summary>
        /// Five statements in fixed order: journal sums, scheduled minutes, booking times, patient
        /// counts and journal rows tied to payments in the period.
        /// </summary>
        private string GetSqlString()
        {
            var sql = new StringBuilder();
            sql.Append("SELECT Kode, \n");
            sql.Append("       CodeX, \n");
            sql.Append("       Fakturert, \n");
            sql.Append("       Sum(Hon)             AS SumHon, \n");
            sql.Append("       Sum(FkHon)           AS SumFkHon, \n");
            sql.Append("       Sum(FkHon1)          AS SumFkHon1, \n");
            sql.Append("       Sum(FkHon2)          AS SumFkHon2, \n");
            sql.Append("       Sum(RefHon)          AS SumRefHon, \n");
            sql.Append("       Sum(AHon)            AS SumAHon, \n");
            sql.Append("       Sum(FaktHon)         AS SumFaktHon, \n");
            sql.Append("       Sum(TechnicanAmount) AS SumTechnicanAmount \n");
            sql.Append("FROM   Journal \n");
            // Journal rows are matched by the employee license (BID), the business license (RID)
            // and Status 'u', excluding any PID that belongs to a MainActor with ActorType -32000.
            sql.Append("WHERE  BID = @ELID \n");
            sql.Append("       AND RID = @BLID \n");
            sql.Append("       AND Status = 'u' \n");
            sql.Append("       AND NOT PID IN(SELECT ActorID FROM MainActor WHERE ActorType = -32000)  \n");
            // Codes 2200 and 2300 are dated by RefDato, all others by Dato; BETWEEN includes both
            // ends of the range.
            sql.Append("       AND ((Dato BETWEEN @fromDate AND @toDate AND NOT Kode IN (2200, 2300)) OR (RefDato BETWEEN @fromDate AND @toDate AND Kode IN (2200, 2300))) \n");
            sql.Append("GROUP  BY Kode, \n");
            sql.Append("          CodeX, ");
            sql.Append("          Fakturert; ");

            // Scheduled minutes are the range length minus its uncovered gaps. supplement holds
            // active work periods overlapping the range for this employee and this business or no
            // business, plus zero-length markers at both ends. For each start, a gap exists when
            // the latest end among earlier-starting ranges falls before it. Example: range
            // 08:00–17:00 (540) and one period 09:00–12:00 give gaps of 60 and 300, so Minutes is
            // 180.
            sql.Append(@"WITH supplement 
     AS (SELECT PeriodStart, 
                PeriodEnd 
         FROM   WorkPeriod 
         -- overlapping ranges only 
         WHERE  PeriodStart <= @toDate 
                AND PeriodEnd >= @fromDate 
                AND Employee_ID = @Employee_ID 
                AND ( Business_ID = @Business_ID 
                       OR Business_ID IS NULL ) 
                AND Status = 1 
         UNION ALL 
         -- empty start range to catch missing start intervals 
         SELECT @fromDate, 
                @fromDate 
         UNION ALL 
         -- empty end range to catch missing end intervals 
         SELECT @toDate, 
                @toDate) 
SELECT Datediff (minute, @fromDate, @toDate) - Sum (Datediff (minute, gapStart, gapEnd)) Minutes 
FROM   (SELECT Max(d2.PeriodEnd) gapStart, 
               d1.PeriodStart    gapEnd 
        FROM   supplement d1 
               CROSS JOIN supplement d2 
        -- d2 range must start before d1 range 
        WHERE  d2.PeriodStart < d1.PeriodStart 
        GROUP  BY d1.PeriodStart 
        -- Range is completely covered if d2 ends after d1 begins 
        -- so it should be removed 
        HAVING Max(d2.PeriodEnd) < d1.PeriodStart) ScheduledTime "
            );

            // Five subqueries over Period joined to Booking for this employee and business with
            // Start in range. BlueBookingTime uses busy Status 1 bookings with no Actor_ID and
            // keeps only the part inside the period's bounds. PatientTime uses Status 1 with
            // Actor_ID > 0, MissedTime Status 2, and CancelledTime Status 3 with a category whose
            // Type is not 0. PatientsCurrentPeriod counts Status 1 periods with no category or a
            // category Type other than 0.
            sql.Append(@"          SELECT 
            (SELECT SUM(DurationInsideScheduledTime) FROM 
              (SELECT 
                 CASE 
                 WHEN (Start >= Period.PeriodStart AND [End] <= Period.PeriodEnd) 
                 THEN PeriodDuration  -- Inside WP 
                 WHEN (Start >= Period.PeriodStart AND Start < Period.PeriodEnd AND [End] > Period.PeriodEnd) 
                 THEN DATEDIFF(MINUTE, Start, PeriodEnd) -- Partly inside WP 
                 WHEN (Start < Period.PeriodStart AND [End] > Period.PeriodStart AND [End] <= Period.PeriodEnd) 
                 THEN DATEDIFF(MINUTE, PeriodStart, [End]) -- Partly inside WP 
                 WHEN (Start <= Period.PeriodStart AND [End] >= Period.PeriodEnd) 
                 THEN DATEDIFF(MINUTE, PeriodStart, PeriodEnd) -- WP enclosed 
                 ELSE 0 
                 END AS DurationInsideScheduledTime 
           FROM Period 
             JOIN Booking 
             ON Period.Booking_ID = Booking.BookingID 
           WHERE Booking.Status = 1 
             AND Booking.Busy = 1 
             AND Period.Employee_ID = @Employee_ID 
             AND Booking.Business_ID = @Business_ID 
             AND Start BETWEEN @fromDate AND @toDate 
             AND Actor_ID IS NULL) AS T2 
       ) AS BlueBookingTime, 
       (SELECT Sum(PeriodDuration) 
        FROM   period 
               JOIN Booking 
                 ON Period.Booking_ID = Booking.BookingID 
        WHERE  Booking.Status = 1 
               AND Period.Employee_ID = @Employee_ID 
               AND Booking.Business_ID = @Business_ID 
               AND Start BETWEEN @fromDate AND @toDate 
               AND Actor_ID > 0)     AS PatientTime, 
       (SELECT Sum(PeriodDuration) 
        FROM   period 
               JOIN Booking 
                 ON Period.Booking_ID = Booking.BookingID 
        WHERE  Booking.Status = 2 
               AND Period.Employee_ID = @Employee_ID 
               AND Booking.Business_ID = @Business_ID 
               AND Start BETWEEN @fromDate AND @toDate 
               ) AS MissedTime, 
       (SELECT Sum(PeriodDuration) 
        FROM   period 
               JOIN Booking ON Period.Booking_ID = Booking.BookingID 
               LEFT JOIN BookingCategory bc ON bc.BookingCategoryGUID = Booking.BookingCategory_GUID 
        WHERE  Booking.Status = 3 
               AND Period.Employee_ID = @Employee_ID 
               AND Booking.Business_ID = @Business_ID 
               AND Start BETWEEN @fromDate AND @toDate 
               AND bc.[Type] <> 0 
               ) AS CancelledTime, 
       (SELECT COUNT(*) 
        FROM   period 
               JOIN Booking ON Period.Booking_ID = Booking.BookingID 
               LEFT JOIN BookingCategory bc ON bc.BookingCategoryGUID = Booking.BookingCategory_GUID 
        WHERE  Booking.Status = 1 
               AND Period.Employee_ID = @Employee_ID 
               AND Booking.Business_ID = @Business_ID 
               AND Start BETWEEN @fromDate AND @toDate 
               AND (Booking.BookingCategory_GUID IS NULL OR bc.[Type] <> 0)) AS PatientsCurrentPeriod "
            );

            // Counts of ActorType 1 patients for this employee and business: active at @toDate,
            // registered in the period, and ended in the period.
            sql.Append("SELECT (SELECT Count(*) \n");
            sql.Append("        FROM   Patient \n");
            sql.Append("        WHERE  ActorType = 1 \n");
            // The first non-null of RegMoved, RegQuitted and RegDeceased must not be before
            // @toDate. A patient with none of these dates falls back to ten years after @toDate
            // and so counts as active.
            sql.Append("               AND NOT COALESCE(RegMoved, RegQuitted, RegDeceased, Dateadd(YEAR, 10, @toDate)) < @toDate");
            sql.Append("               AND RegDate < @toDate ");
            sql.Append("               AND RespEmployee_ID = @Employee_ID \n");
            sql.Append("               AND RespBusiness_ID = @Business_ID)                    AS ActivePatients, \n");
            sql.Append("       (SELECT Count(*) \n");
            sql.Append("        FROM   Patient \n");
            sql.Append("        WHERE  ActorType = 1 \n");
            sql.Append("               AND RespEmployee_ID = @Employee_ID \n");
            sql.Append("               AND RespBusiness_ID = @Business_ID \n");
            sql.Append("               AND RegDate BETWEEN @fromDate AND @toDate)             AS NewPatients, \n");
            sql.Append("       (SELECT Count(*) \n");
            sql.Append("        FROM   Patient \n");
            sql.Append("        WHERE  ActorType = 1 \n");
            sql.Append("               AND RespEmployee_ID = @Employee_ID \n");
            sql.Append("               AND RespBusiness_ID = @Business_ID \n");
            sql.Append("               AND COALESCE(RegMoved, RegQuitted, RegDeceased) BETWEEN @fromDate AND @toDate) AS QuittedPatients \n");
            // Like the first statement but without Fakturert in the grouping, and restricted to
            // rows whose FaktID is a Betaling dated in the period for the same business license;
            // GetInvoiced reads it.
            sql.Append("SELECT Kode, \n");
            sql.Append("       CodeX, \n");
            sql.Append("       Sum(Hon)             AS SumHon, \n");
            sql.Append("       Sum(FkHon)           AS SumFkHon, \n");
            sql.Append("       Sum(FkHon1)          AS SumFkHon1, \n");
            sql.Append("       Sum(FkHon2)          AS SumFkHon2, \n");
            sql.Append("       Sum(RefHon)          AS SumRefHon, \n");
            sql.Append("       Sum(AHon)            AS SumAHon, \n");
            sql.Append("       Sum(FaktHon)         AS SumFaktHon, \n");
            sql.Append("       Sum(TechnicanAmount) AS SumTechnicanAmount \n");
            sql.Append("FROM   Journal \n");
            sql.Append("WHERE  BID = @ELID \n");
            sql.Append("       AND RID = @BLID \n");
            sql.Append("       AND Status = 'u' \n");
            sql.Append("       AND FaktID IN (SELECT ID FROM Betaling WHERE Dato BETWEEN @fromDate AND @toDate AND RID = @BLID) \n");
            sql.Append("GROUP  BY Kode, \n");
            sql.Append("          CodeX; ");

            return sql.ToString();
        }

        /// <summary>
        /// Rebinds Data if the grid has lost its source, and refreshes the view only once the grid
        /// has created it.
        /// </summary>
        private void RefreshView()
        {
            if (gridData.ItemsSource == null) {
                gridData.ItemsSource = Data;
            }

            if (gridData.Model.View != null) {
                gridData.Model.View.Refresh();
            }
        }


        #region Page Events

        /// <summary>
        /// Reloads the business list for the chosen enterprise and selects its first item, so the
        /// business and employee lists follow the enterprise.
        /// </summary>
        private void cboEnterprise_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            LoadBusinessCboItemOpus(cboBusiness, true, false, false, false, ((CboItemOpus)cboEnterprise.SelectedItem).ID);
            cboBusiness.SelectedIndex = 0;
        }

        /// <summary>
        /// The employee list is reloaded only when a business is selected, but its index is reset
        /// to 0 either way.
        /// </summary>
        private void cboBusiness_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (cboBusiness.SelectedItem != null)
            {
                LoadEmployeeCboItemOpus(cboEmployee, true, ((CboItemOpus)cboBusiness.SelectedItem).ID, true);
            }
            cboEmployee.SelectedIndex = 0;
        }

        /// <summary>
        /// CurrencyEdit styles are removed from the grid before export and put back afterwards,
        /// whether or not the user saved a file; errors are shown in a message box.
        /// </summary>
        private void cmdExcel_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                if (gridData.ItemsSource != null)
                {
                    var currencyColumns = new List<string>();
                    var currencyColumnsSummary = new List<string>();
                    Syncfusion.Windows.Controls.Grid.GridDataColumnStyle currencyStyle = null;
                    Syncfusion.Windows.Controls.Grid.GridDataStyleInfo currencyStyleTotal = null;

                    RemoveCurrencyEdit(currencyColumns, currencyColumnsSummary, ref currencyStyle, ref currencyStyleTotal);

                    Microsoft.Win32.SaveFileDialog saveFileDialog = new Microsoft.Win32.SaveFileDialog();
                    saveFileDialog.FileName = "result";
                    saveFileDialog.DefaultExt = ".xlsx";
                    saveFileDialog.Filter ="Excel 2010 (.xlsx)|*.xlsx|Excel 97 to 2003 (.xls)|*.xls";

                    Nullable<bool> result = saveFileDialog.ShowDialog();
                    if (result == true)
                    {
                        string path = saveFileDialog.FileName;
                        var grid = gridData;
                        // Any path ending in "xlsx" is exported in the 2010 format and every other
                        // path in the 97–2003 format.
                        var version = Syncfusion.XlsIO.ExcelVersion.Excel97to2003;
                        if (path.EndsWith("xlsx"))
                        {
                            version = Syncfusion.XlsIO.ExcelVersion.Excel2010;
                        }

                        // For Sweden the export uses gridDataExport, which holds only the shown
                        // columns without column styles; elsewhere gridData is exported as it
                        // stands.
                        if (OPUS.Global.OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Sweden)
                        {
                            grid = PrepareGridToExport();
                        }

                        grid.ExportToExcel(path, version);

                        // A Yes answer opens the saved file through the shell with its associated
                        // program.
                        if (OPUS.UI.General.UserMessage.ShowQuestion("Vill du öppna filen?") == System.Windows.Forms.DialogResult.Yes)
                        {
                            Process.Start(saveFileDialog.FileName);
                        }
                    }

                    AddCurrencyEdit(currencyColumns, currencyColumnsSummary, currencyStyle, currencyStyleTotal);
                }
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message.ToString());
            }
        }

        /// <summary>
        /// Rebuilds the export grid's columns on every call from the columns of gridData that are
        /// not hidden, copying header, mapping and width but no ColumnStyle, and binds it to the
        /// same Data.
        /// </summary>
        private Syncfusion.Windows.Controls.Grid.GridDataControl PrepareGridToExport()
        {
            gridDataExport.VisibleColumns.Clear();

            foreach (var column in gridData.VisibleColumns)
            {
                if (!column.IsHidden)
                {
                    Syncfusion.Windows.Controls.Grid.GridDataVisibleColumn exportColumn = new Syncfusion.Windows.Controls.Grid.GridDataVisibleColumn()
                    {
                        ColumnStyle = null,
                        HeaderText = column.HeaderText,
                        HeaderStyle = column.HeaderStyle,
                        IsHidden = column.IsHidden,
                        MappingName = column.MappingName,
                        Width = column.Width
                    };
                    gridDataExport.VisibleColumns.Add(exportColumn);
                }
            }

            gridDataExport.ItemsSource = Data;
            gridDataExport.Model.View.Refresh();

            return gridDataExport;
        }

        /// <summary>
        /// Returns the result of float.TryParse under the current culture; the parsed value is
        /// discarded.
        /// </summary>
        private bool IsNumeric(string text)
        {
            float val;
            return float.TryParse(text, out val);
        }

        /// <summary>
        /// Restores the styles captured by RemoveCurrencyEdit, matched by MappingName. Every listed
        /// column gets the same style object, the first one captured, and only the first table
        /// summary row is handled.
        /// </summary>
        private void AddCurrencyEdit(List<string> currencyColumns, List<string> currencyColumnsSummary,
            Syncfusion.Windows.Controls.Grid.GridDataColumnStyle currencyStyle, 
            Syncfusion.Windows.Controls.Grid.GridDataStyleInfo currencyStyleTotal)
        {
            foreach (var column in gridData.VisibleColumns)
            {
                if (currencyColumns.Contains(column.MappingName))
                {
                    column.ColumnStyle = currencyStyle;
                }
            }

            foreach (Syncfusion.Windows.Controls.Grid.GridDataSummaryColumn summartColumn in (System.Collections.ObjectModel.Collection<Syncfusion.Windows.Data.ISummaryColumn>)gridData.TableSummaryRows[0].SummaryColumns)
            {
                if (currencyColumnsSummary.Contains(summartColumn.MappingName))
                {
                    summartColumn.ColumnStyle = currencyStyleTotal;
                }
            }
        }

        /// <summary>
        /// Records the MappingName of each column and each summary column of the first summary row
        /// whose CellType is "CurrencyEdit", then clears its style. The ref parameters hand the
        /// first captured styles back to the caller for AddCurrencyEdit.
        /// </summary>
        private void RemoveCurrencyEdit(List<string> currencyColumns, List<string> currencyColumnsTotal,
                ref Syncfusion.Windows.Controls.Grid.GridDataColumnStyle currencyStyle,
                ref Syncfusion.Windows.Controls.Grid.GridDataStyleInfo currencyStyleTotal)
        {
            foreach (var column in gridData.VisibleColumns)
            {
                // Ta bort CurrencyEdit och lista alla
                if(column.ColumnStyle != null && column.ColumnStyle.CellType == "CurrencyEdit")
                {
                    currencyColumns.Add(column.MappingName);
                    // Only the first style found is kept; AddCurrencyEdit puts this one style back
                    // on every listed column.
                    if (currencyStyle == null) {
                        currencyStyle = column.ColumnStyle;
                    }
                    column.ColumnStyle = null;
                }
            }

            foreach (Syncfusion.Windows.Controls.Grid.GridDataSummaryColumn summaryColumn in (System.Collections.ObjectModel.Collection<Syncfusion.Windows.Data.ISummaryColumn>)gridData.TableSummaryRows[0].SummaryColumns)
            {
                if(summaryColumn.ColumnStyle != null && summaryColumn.ColumnStyle.CellType == "CurrencyEdit")
                {
                    currencyColumnsTotal.Add(summaryColumn.MappingName);
                    if (currencyStyleTotal == null) {
                        currencyStyleTotal = summaryColumn.ColumnStyle;
                    }
                    summaryColumn.ColumnStyle = null;
                }
            }
        }

        /// <summary>
        /// The null check lets this run safely while the page is still being built, before cboYear
        /// is assigned; it enables the date pickers and disables the year choice.
        /// </summary>
        private void radioFromTo_Checked(object sender, RoutedEventArgs e)
        {
            if (cboYear != null) {
                cboYear.IsEnabled = false;
                dateFrom.IsEnabled = true;
                dateTo.IsEnabled = true;
                chkTo.IsEnabled = true;
            }
        }

        /// <summary>
        /// Mirror of radioFromTo_Checked: enables the year choice and disables the date pickers and
        /// chkTo.
        /// </summary>
        private void radioYear_Checked(object sender, RoutedEventArgs e)
        {
            if (cboYear != null)
            {
                cboYear.IsEnabled = true;
                dateFrom.IsEnabled = false;
                dateTo.IsEnabled = false;
                chkTo.IsEnabled = false;
            }
        }

        /// <summary>
        /// Enterprise scope shows only the enterprise list, business scope adds the business list,
        /// and employee scope shows all selectors and opens rowEmployeeBusiness to 35. Any other
        /// scope, such as radioAll, hides them all.
        /// </summary>
        private void OrgBusEmp_Checked(object sender, RoutedEventArgs e)
        {
            if (radioEnterprise.IsChecked.Value)
            {
                cboEnterprise.Visibility = Visibility.Visible;
                cboBusiness.Visibility = Visibility.Hidden;
                cboEmployee.Visibility = Visibility.Hidden;
                cboEmployeeActiveOrAllBusiness.Visibility = Visibility.Hidden;
                rowEmployeeBusiness.Height = new GridLength(0);
            }
            else if(radioBusiness.IsChecked.Value)
            {
                cboEnterprise.Visibility = Visibility.Visible;
                cboBusiness.Visibility = Visibility.Visible;
                cboEmployee.Visibility = Visibility.Hidden;
                cboEmployeeActiveOrAllBusiness.Visibility = Visibility.Hidden;
                rowEmployeeBusiness.Height = new GridLength(0);
            }
            else if(radioEmployee.IsChecked.Value)
            {
                cboEnterprise.Visibility = Visibility.Visible;
                cboBusiness.Visibility = Visibility.Visible;
                cboEmployee.Visibility = Visibility.Visible;
                cboEmployeeActiveOrAllBusiness.Visibility = Visibility.Visible;
                rowEmployeeBusiness.Height = new GridLength(35);
            }
            else
            {
                cboEnterprise.Visibility = Visibility.Hidden;
                cboBusiness.Visibility = Visibility.Hidden;
                cboEmployee.Visibility = Visibility.Hidden;
                cboEmployeeActiveOrAllBusiness.Visibility = Visibility.Hidden;
                rowEmployeeBusiness.Height = new GridLength(0);
            }
        }

        /// <summary>
        /// Passes IsStartedFromElderix to the global minimize call when the page leaves the visual
        /// tree.
        /// </summary>
        private void Page_Unloaded(object sender, RoutedEventArgs e)
        {
            OPUS.Global.OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
        }

        #endregion

    }
}
