/*
 * Builds an unpaid-balance report for one of three scopes (treater, company or all) as of a chosen
 * date. Fetching data first passes a password check, then turns the scope into SQL condition
 * fragments and calls the economy facade. The result is kept in _gridData, its rows are converted
 * to all-string DataModel rows for the main grid, and its totals are bound to a second grid.
 * Printing and Excel export both work from that fetched data. Sorting on the five amount columns
 * swaps in DataModelInfo, which parses the formatted strings back into numbers.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using Microsoft.Win32;
using Rallavik.UI.Wpf.Properties;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Syncfusion.Windows.Controls.Grid;
using Syncfusion.Windows.Controls.Grid.Converter;
using Syncfusion.XlsIO;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmPatinetBalanceReport : pageBase
    {
        /// <summary>
        /// Stays null until a successful fetch; printing returns early while it is null.
        /// </summary>
        OPUS.BusinessLogic.Entities.UnpaidFeeStatistics _gridData;
        /// <summary>
        /// Replaced with a fresh dictionary on every fetch, so the Add calls there never meet a
        /// duplicate key.
        /// </summary>
        Dictionary<string, string> _conditions;

        /// <summary>
        /// The four report header lines are rebuilt on each print: SetHeaders resets them, and
        /// btnPrint_Click then appends to them.
        /// </summary>
        string _header1 = "";
        string _header2 = "";
        string _header3 = "";
        string _header4 = "";

        public frmPatinetBalanceReport()
        {
            InitializeComponent();
            Translate();
            // Company is the default scope, so a fetch without any user choice filters on RID
            // only.
            rbCompany.IsChecked = true;
            datePicker1.SelectedDate = DateTime.Now;
            _conditions = new Dictionary<string, string>();

            // Hooks sorting so that amount columns are compared as numbers instead of as text.
            gridPatientBalance.Model.Table.SortColumnsChanging += Table_SortColumnsChanging;
        }


         /// <summary>
         /// Builds the headers, gets printout data with a translated total label, and sends it to
         /// rptPatientBalanceReport together with the column layout. The scope line is read from
         /// the radio buttons at print time.
         /// </summary>
         private void btnPrint_Click(object sender, RoutedEventArgs e)
        {
            if (_gridData == null)
            {
                return;
            }
            // Must run first, because the lines below append to the header fields; without the
            // reset, a second print would repeat the text.
            SetHeaders();

            // Header 2 ends with today's date, not the report date.
            _header2 = _header2 + DateTime.Now.ToShortDateString();

            // Header 3 shows the selected date itself, without the extra day that the fetch adds.
            if (datePicker1.SelectedDate != null)
            {
                _header3 = _header3 + Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_ToDate + " " + datePicker1.SelectedDate.Value.ToShortDateString();
            }

            if (rbTreater.IsChecked == true)
            {
                _header4 = _header4 + Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_HeaderSelection_Treather + ": ";

                _header4 = _header4 + " " + OpusGlobal.Instance().ActiveEmployee.EmployeeNo;
                _header4 = _header4 + " " + OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName;
            }
            else if (rbCompany.IsChecked == true)
            {
                _header4 = _header4 + Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_HeaderSelection_Company + ": ";

                _header4 = _header4 + " " + OpusGlobal.Instance().ActiveBusiness.CompanyName;
            }
            else if (rbAll.IsChecked == true)
            {
                _header4 = _header4 + Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_HeaderSelection_All;
            }


            // Calls GetPrintoutData on the fetched statistics and passes the translated total
            // label to it.
            var ds = _gridData.GetPrintoutData(Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnTotal_HeaderText);
            // Gives the report's column layout, which is separate from the grid's own columns.
            List<RowStyle> rowStyles = GetRowStileList();

            PrintUI.PrintReport(new rptPatientBalanceReport(ds,
                "Table",
                rowStyles,
                _header1,
                _header2,
                _header3,
                _header4),
                PrintType.FormatOnly);

        }

        /// <summary>
        /// Checks a password, builds the filters, queries the data and binds both grids; any
        /// exception goes to BaseHelper.HandleError.
        /// </summary>
        private void btnGetData_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                bool isOk = false;

                // The treater scope checks the active employee's password; the company and all
                // scopes both check the business password.
                if (rbTreater.IsChecked == true)
                {
                    isOk = OpusGlobal.Instance().CheckEmployeePassword(OpusGlobal.Instance().ActiveEmployee.ActorID);
                }
                else
                {
                    isOk = OpusGlobal.Instance().CheckBusinessPassword(OpusGlobal.Instance().ActiveBusiness.ActorID);
                }
                

                // A failed check leaves the grids and _gridData unchanged and shows nothing
                // further.
                if (!isOk)
                {
                    return;
                }

                

                _conditions = new Dictionary<string, string>();

                // The fragments name @RID and @BID parameters. Treater filters on both RID and
                // BID, company on RID only, and all adds no filter.
                if (rbTreater.IsChecked == true)
                {
                    _conditions.Add("RID", " AND j.RID = @RID ");
                    _conditions.Add("BID", " AND j.BID = @BID ");
                }
                else if (rbCompany.IsChecked == true)
                {
                    _conditions.Add("RID", " AND j.RID = @RID ");
                }
                // An empty date picker falls back to today and is written back, so the screen
                // shows the date that was used.
                if (!datePicker1.SelectedDate.HasValue)
                {
                    datePicker1.SelectedDate = DateTime.Today;
                }
                DateTime asDate = (DateTime)datePicker1.SelectedDate;
                // The date is moved one day forward before the query. A date set by the
                // constructor is DateTime.Now, so it still carries the current time of day.
                asDate = asDate.AddDays(1);


                _gridData = OPUS.BusinessLogic.Facade.Economy.GetUnpaidStatistics(_conditions, asDate);
                // The main grid gets string rows from DataModel.DataSetToList, not the entity
                // itself.
                gridPatientBalance.ItemsSource = DataModel.DataSetToList(_gridData);
                gridPatientBalanceTotal.ItemsSource = _gridData.Totals;
               
            }
            catch (Exception ex)
            {
                BaseHelper.HandleError(ex);
            }
        }

        /// <summary>
        /// Loads window, label, button, column and radio texts from the resource strings.
        /// </summary>
        private void Translate()
        {
            this.Title = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Title;
            lblDateFrom.Content = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_lblDateFrom;

            btnGetData.Content = Rallavik.UI.Wpf.Properties.Resources.frmPateintBalanceReport_btnGetData;

            columnAmount.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnAmount_HeaderText;
            columnCustomerNo.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnCustomerNo_HeaderText;
            columnDisplayedName.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnFirstaName_HeaderText;
            columnPeriod1.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod1_HeaderText; 
            columnPeriod2.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod2_HeaderText;
            columnPeriod3.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod3_HeaderText;
            columnPeriod4.HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod4_HeaderText;

            rbTreater.Content = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Selection_Treather;
            rbCompany.Content = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Selection_Company;
            rbAll.Content = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Selection_all;

        }


        private void SetHeaders()
        {
            _header1 = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Report_Header1;
            _header2 = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Report_Header2;
            _header3 = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_Report_Header3;
            _header4 = "";
        }


        /// <summary>
        /// Column layout for the printed report: the name column is 80 wide and all others are 20.
        /// Visible positions are 0 and 1, then 3 to 7.
        /// </summary>
        private List<RowStyle> GetRowStileList()
        {
            List<RowStyle> rowStyles = new List<RowStyle>();
            RowStyle rowStyle;

            // DataField values must match the column names in the printout data.
            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "CustomerNo",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnCustomerNo_HeaderText,
                VisiblePosition = 0
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 80,
                DataField = "DisplayedName",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnFirstaName_HeaderText,
                VisiblePosition = 1
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "Amount",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnAmount_HeaderText,
                VisiblePosition = 3
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "Period1",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod1_HeaderText,
                VisiblePosition = 4
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "Period2",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod2_HeaderText,
                VisiblePosition = 5
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "Period3",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod3_HeaderText,
                VisiblePosition = 6
            };
            rowStyles.Add(rowStyle);

            rowStyle = new RowStyle()
            {
                ColumnWidth = 20,
                DataField = "Period4",
                HeaderText = Rallavik.UI.Wpf.Properties.Resources.frmPatientBalanceReport_columnPeriod4_HeaderText,
                VisiblePosition = 7
            };
            rowStyles.Add(rowStyle);


            return rowStyles;
        }

        /// <summary>
        /// Exports the main grid once a fetch has bound its ItemsSource; otherwise it does nothing.
        /// </summary>
        private void btnExcel_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                if (gridPatientBalance.ItemsSource != null)
                {
                
                    SaveFileDialog _saveFileDia = new SaveFileDialog();
                    _saveFileDia.FileName = "Result";
                    _saveFileDia.DefaultExt = ".xlsx";
                    _saveFileDia.Filter = "Excel 2010 (.xlsx)|*.xlsx|Excel 97 to 2003 (.xls)|*.xls";
                    if (_saveFileDia.ShowDialog() == true)
                    {
                        var fileName = _saveFileDia.FileName;
                        var version = ExcelVersion.Excel97to2003;
                        // The format follows the file name. For example, "Result.xlsx" gives
                        // Excel2010, and any other ending, ".xls" included, gives Excel 97 to
                        // 2003.
                        if (fileName.EndsWith("xlsx"))
                        {
                            version = ExcelVersion.Excel2010;
                        }
                        gridPatientBalance.ExportToExcel(_saveFileDia.FileName, version);

                    }
                }
            }
            catch (Exception exception)
            {

                // Export errors are shown in a message box rather than passed to
                // BaseHelper.HandleError.
                MessageBox.Show(exception.Message.ToString());
            }
        }



        /// <summary>
        /// Only sort columns newly added in this change are handled. CustomerNo and DisplayedName
        /// keep the grid's default text sort.
        /// </summary>
        private void Table_SortColumnsChanging(object sender, GridDataSortColumnsChangingEventArgs args)
        {
            foreach (GridDataSortColumn sortColumn in args.AddedItems)
            {
                // get the sorting column name 
                if (sortColumn.ColumnName.Equals("Amount") || sortColumn.ColumnName.Equals("Period1")
                    || sortColumn.ColumnName.Equals("Period2") || sortColumn.ColumnName.Equals("Period3") || sortColumn.ColumnName.Equals("Period4"))
                {
                    DataModelInfo dataModelInfo = new DataModelInfo();
                    dataModelInfo.ColumnName = sortColumn.ColumnName;
                    // The comparer needs the column name to know which DataModel property to
                    // parse.
                    sortColumn.CustomComparer = dataModelInfo;
                    // need to set the sorting directions also for the column
                    sortColumn.SortDirection = ListSortDirection.Descending;
                }
            }
        }
    }

    /// <summary>
    /// A display row whose values are all strings; the amounts are preformatted for the grid.
    /// </summary>
    public class DataModel
    {
        public string CustomerNo { get; set; }
        public string DisplayedName { get; set; }
        public string Amount { get; set; }
        public string Period1 { get; set; }
        public string Period2 { get; set; }
        public string Period3 { get; set; }
        public string Period4 { get; set; }
        /// <summary>
        /// Converts each PresentableStatistics row into a DataModel in the same order, formatting
        /// the amounts with "N2". With a culture such as en-US, 1234.5 becomes "1,234.50".
        /// </summary>
        public static List<DataModel> DataSetToList(OPUS.BusinessLogic.Entities.UnpaidFeeStatistics ds)
        {
            var rtn = new List<DataModel>();
            foreach (var row in ds.PresentableStatistics)
            {
                var cks = new DataModel()
                {
                    Amount = row.UnpaidAmount.ToString("N2"),CustomerNo = row.CustomerNumber.ToString(),DisplayedName = row.Name.ToString(),Period1 = row.Group1Amount.ToString("N2") , Period2 = row.Group2Amount.ToString("N2"),Period3 = row.Group3Amount.ToString("N2"),Period4 = row.Group4Amount.ToString("N2")
                };
                rtn.Add(cks);
            }
            return rtn;
        }

    }

    /// <summary>
    /// Sort comparer that parses the formatted amount strings back to doubles. double.Parse accepts
    /// thousands separators by default, so "1,234.50" parses back to 1234.5 under the same culture.
    /// </summary>
    public class DataModelInfo : IComparer<object>
    {
        public string ColumnName { get; set; }
        /// <summary>
        /// Returns 1, -1 or 0 depending on the parsed values, and 0 when x is a string.
        /// </summary>
        public int Compare(object x, object y)
        {
            // Amount columns are stored as formatted strings, so they are compared as numbers.
            if (x.GetType() != typeof(string))
            {
                double columnA = 0;
                double columnB = 0;
                // x and y are cast to DataModel, so the comparer expects whole row objects.
                switch (ColumnName)
                {
                    case "Amount":
                        columnA = double.Parse(((DataModel)x).Amount);
                        columnB = double.Parse(((DataModel)y).Amount);
                        break;
                    case "Period1":
                        columnA = double.Parse(((DataModel)x).Period1);
                        columnB = double.Parse(((DataModel)y).Period1);
                        break;
                    case "Period2":
                        columnA = double.Parse(((DataModel)x).Period2);
                        columnB = double.Parse(((DataModel)y).Period2);
                        break;
                    case "Period3":
                        columnA = double.Parse(((DataModel)x).Period3);
                        columnB = double.Parse(((DataModel)y).Period3);
                        break;
                    case "Period4":
                        columnA = double.Parse(((DataModel)x).Period4);
                        columnB = double.Parse(((DataModel)y).Period4);
                        break;
                    // An unmatched column name leaves both values at 0, so every pair compares as
                    // equal.
                    default:
                        break;
                }
               
                // compare the column values and return either 1 or -1
                if (columnA.CompareTo(columnB) > 0)
                {
                    return 1;
                }

                if (columnA.CompareTo(columnB) == -1)
                {
                    return -1;
                }
                else // Equal values return 0
                {
                    return 0;
                }
            }
            else
            {
                return 0;
            }
        }
    }
}
