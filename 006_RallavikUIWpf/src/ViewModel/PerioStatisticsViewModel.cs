/*
 * Drives a perio statistics screen. Filter sub-models for date range,
 * enterprise/business/employee, municipality and school, birth year and actor group feed
 * GetStatisticsDataSet. ExecuteGetDataTask turns the DataSet it returns into PerioStatisticsRow
 * items in Data, optionally keeping one row per ActorID. Printing rebuilds a flat "Result" table
 * from Data with a blank row and a totals row, adds column styles and two selection-summary lines,
 * and sends the report to the thermal printer. Excel export reads View's grid instead of Data, so
 * Data must be fetched before printing and View set before exporting.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Windows.Input;
using DataDynamics.ActiveReports;
using Microsoft.Win32;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Properties;
using Rallavik.UI.Wpf.View;
using Syncfusion.Windows.Controls.Grid.Converter;
using Syncfusion.XlsIO;
using DataDynamics.ActiveReports.Document;
using System.Windows;
using OPUS.Original;

namespace Rallavik.UI.Wpf.ViewModel
{
    #region PerioStatisticsViewModel

    public class PerioStatisticsViewModel : ObservableObject
    {
        private OpenPerioStatisticsEventArgs openArgs;

        private BaseViewModels.DateFromToYearBaseViewModel dateFromToYear;

        private BaseViewModels.AllEnterpriseBusinessEmployeeBaseViewModel allEnterpriseBusinessEmployee;

        private BaseViewModels.MunicipalityCodeSchoolBaseViewModel municipalityCodeSchool;

        private BaseViewModels.BirthYearFromToBaseViewModel birthYearFromTo;

        private ObservableCollection<CboItemOpus> allGroups;

        private CboItemOpus selectedGroup;

        private PerioStatisticsController controller;

        private ObservableCollection<PerioStatisticsRow> data;

        /// <summary>
        /// Defaults to true, so a fresh screen keeps only the first row per ActorID when fetching
        /// and adds the matching note to the printed selection text.
        /// </summary>
        private Boolean onlyFirstPerioChecked = true;

        public PerioStatisticsViewModel(OpenPerioStatisticsEventArgs openArgs)
        {
            this.openArgs = openArgs;
            this.AllEnterpriseBusinessEmployee =
                new BaseViewModels.AllEnterpriseBusinessEmployeeBaseViewModel();
            // The enterprise/business/employee filter starts with its all option selected.
            this.AllEnterpriseBusinessEmployee.AllChecked = true;
            this.DateFromToYear = new BaseViewModels.DateFromToYearBaseViewModel();
            // The date interval is active from the start and defaults to the current year so far.
            this.DateFromToYear.DateIntervallChecked = true;
            // Subtracts DayOfYear - 1 days from now to reach January 1 of the current year,
            // keeping the current time of day; on day 45, 44 days are subtracted.
            this.DateFromToYear.FromDate = DateTime.Now.AddDays((DateTime.Now.DayOfYear - 1) * (-1));
            this.DateFromToYear.ToDate = DateTime.Now;
            this.MunicipalityCodeSchool =
                new BaseViewModels.MunicipalityCodeSchoolBaseViewModel();
            // Assigns the backing field directly; the BirthYearFromTo setter does nothing more, so
            // the effect is the same.
            this.birthYearFromTo = new BaseViewModels.BirthYearFromToBaseViewModel();
        }

        /// <summary>
        /// Set from outside after construction; ExecuteExcelTask dereferences View.Grid, so export
        /// needs this assigned.
        /// </summary>
        public View.PerioStatisticsView View { get; set; }

        public BaseViewModels.DateFromToYearBaseViewModel DateFromToYear
        {
            get { return this.dateFromToYear; }

            set { this.dateFromToYear = value; }
        }

        public BaseViewModels.AllEnterpriseBusinessEmployeeBaseViewModel
            AllEnterpriseBusinessEmployee
        {
            get { return this.allEnterpriseBusinessEmployee; }

            set { this.allEnterpriseBusinessEmployee = value; }
        }

        public BaseViewModels.MunicipalityCodeSchoolBaseViewModel MunicipalityCodeSchool
        {
            get { return this.municipalityCodeSchool; }

            set { this.municipalityCodeSchool = value; }
        }

        public BaseViewModels.BirthYearFromToBaseViewModel BirthYearFromTo
        {
            get { return this.birthYearFromTo; }

            set { this.birthYearFromTo = value; }
        }

        /// <summary>
        /// The setter raises no change notification; ExecuteGetDataTask replaces the collection and
        /// then raises "Data" itself so bindings pick up the new instance.
        /// </summary>
        public ObservableCollection<PerioStatisticsRow> Data
        {
            get { return this.data; }

            set { this.data = value; }
        }

        /// <summary>
        /// Bound to the current grid selection; ExecuteActivatePatientTask reads its PID.
        /// </summary>
        public PerioStatisticsRow SelectedDatarow { get; set; }

        public PerioStatisticsController Controller
        {
            // Created on first use, so a different controller can be put in through the setter
            // before any call is made.
            get { return this.controller ?? (this.controller = new PerioStatisticsController()); }

            set { this.controller = value; }
        }

        public ObservableCollection<CboItemOpus> AllGroups
        {
            // Filled on first read by GetGroups, which queries the controller; later reads return
            // the cached collection until the setter replaces it.
            get { return this.allGroups ?? (this.allGroups = GetGroups()); }

            set
            {
                this.allGroups = value;
                this.RaisePropertyChanged("AllGroups");
            }
        }

        public CboItemOpus SelectedGroup
        {
            get { return this.selectedGroup; }

            set
            {
                this.selectedGroup = value;
                this.RaisePropertyChanged("SelectedGroup");
            }
        }

        /// <summary>
        /// Raises no notification; it is read at fetch time to filter rows and at print time to add
        /// its note to the selection text.
        /// </summary>
        public Boolean OnlyFirstPerioChecked
        {
            get { return this.onlyFirstPerioChecked; }

            set { this.onlyFirstPerioChecked = value; }
        }

        /// <summary>
        /// Each read of a command property builds a new RelayCommand around the matching Execute
        /// method.
        /// </summary>
        public ICommand CloseTask { get { return new RelayCommand(ExecuteCloseTask); } }

        public ICommand ExcelTask { get { return new RelayCommand(ExecuteExcelTask); } }

        public ICommand PrintTask { get { return new RelayCommand(ExecutePrintTask); } }

        public ICommand GetDataTask { get { return new RelayCommand(ExecuteGetDataTask); } }

        public ICommand ActivatePatientTask
        {
            get { return new RelayCommand(ExecuteActivatePatientTask); }
        }

        private void ExecuteActivatePatientTask()
        {
            // Without a selected row the command does nothing; otherwise the row's PID becomes the
            // active customer.
            if (this.SelectedDatarow != null)
            {
                OpusGlobal.Instance()
                    .ChangeActiveCustomer(this, this.SelectedDatarow.PID, false, false, false);
            }
        }

        private void ExecuteCloseTask()
        {
        }

        /// <summary>
        /// Takes its rows from Data, so GetDataTask must have run; the selection lines describe the
        /// current filter settings, which may have changed since that fetch.
        /// </summary>
        private void ExecutePrintTask()
        {
            try
            {
                // The table is named "Result", and GetRowStyles and the report look it up by that
                // name.
                DataSet dsPrintOut = new DataSet();
                dsPrintOut.Tables.Add(this.GetDataSetForPrintOut());

                string sReportHeadder, sReportFooter;
                string selection1 = "";
                string selection2 = "";

                sReportHeadder = Resources.PerioStatistics_Title;

                // The footer shows the From and To of the date filter as short dates.
                sReportFooter = DateFromToYear.From.ToShortDateString() + " - " + DateFromToYear.To.ToShortDateString();
                selection2 = this.AllEnterpriseBusinessEmployee.SearchString();
                // This promotion step repeats after each filter: when line one is still empty and
                // line two has text, the text moves to line one. The first filter with a
                // description fills selection1 and later ones collect in selection2. Example: no
                // enterprise text, a municipality chosen and only-first checked puts the
                // municipality in selection1 and the only-first note in selection2.
                if ((selection2 != "") && (selection1 == ""))
                {
                    selection1 = selection2;
                    selection2 = "";
                }

                // selection1 is still empty before the step above, so that promotion always leaves
                // selection2 empty here, and the plain assignments below overwrite nothing.
                if ((this.MunicipalityCodeSchool.SelectedMunicipalityCode != null) &&
                    (this.MunicipalityCodeSchool.SelectedSchool != null))
                {
                    selection2 = Resources.PerioStatistics_MunicipalityCode + ", "
                                 + Resources.PerioStatistics_School + ": ";
                    selection2 +=
                        this.MunicipalityCodeSchool.SelectedMunicipalityCode.DisplayedName
                        + ", "
                        + this.MunicipalityCodeSchool.SelectedSchool.DisplayedName
                        + Environment.NewLine;
                }
                else if (this.MunicipalityCodeSchool.SelectedMunicipalityCode != null)
                {
                    selection2 = Resources.PerioStatistics_MunicipalityCode + ": ";
                    selection2 +=
                        this.MunicipalityCodeSchool.SelectedMunicipalityCode.DisplayedName
                        + Environment.NewLine;
                }
                else if (this.MunicipalityCodeSchool.SelectedSchool != null)
                {
                    selection2 = Resources.PerioStatistics_School + ": ";
                    selection2 +=
                        this.MunicipalityCodeSchool.SelectedSchool.DisplayedName
                        + Environment.NewLine;
                }

                if ((selection2 != "") && (selection1 == ""))
                {
                    selection1 = selection2;
                    selection2 = "";
                }

                // From here on text is appended, so selection2 can hold several notes once
                // selection1 is filled.
                if (OnlyFirstPerioChecked)
                {
                    selection2 += Resources.PerioStatistics_OnlyFirstPerioChecked
                                  + Environment.NewLine;
                }

                if ((selection2 != "") && (selection1 == ""))
                {
                    selection1 = selection2;
                    selection2 = "";
                }

                // The birth-year range is only described when its checkbox is on.
                if (this.BirthYearFromTo.BirthYearChecked)
                {
                    selection2 += Resources.PerioStatistics_BirthYear + ": "
                                  + this.BirthYearFromTo.SelectedYearFrom + " - "
                                  + this.BirthYearFromTo.SelectedYearTo + " ";
                }

                if ((selection2 != "") && (selection1 == ""))
                {
                    selection1 = selection2;
                    selection2 = "";
                }

                // Skips both no selection and the empty-named placeholder that GetGroups puts
                // first.
                if ((this.SelectedGroup != null) && (this.SelectedGroup.DisplayedName != ""))
                {
                    selection2 += Resources.PerioStatistics_ActorGroup
                                  + this.SelectedGroup.DisplayedName;
                }

                if ((selection2 != "") && (selection1 == ""))
                {
                    selection1 = selection2;
                    selection2 = "";
                }

                // Builds the report over the "Result" table with the column styles, header, footer
                // and both selection lines, shading alternate lines.
                var r = new rptDynamicDataset(dsPrintOut, "Result", GetRowStyles(dsPrintOut),
                    true, sReportHeadder, sReportFooter, selection1, selection2,
                    true, false, 9f, 2.05f, true)
                {
                    AltenateType = ReportAlternateType.AlternateALine
                };

                // Hands the finished report to PrintUI for thermal printing.
                PrintUI.PrintReport(r, PrintType.ThermalPrint);
            }
            catch (Exception e)
            {
                // Any failure ends here and is shown as the exception message, including printing
                // before Data has been fetched, when Data is still null.
                var messAg = e.Message;

                System.Windows.Forms.MessageBox.Show(messAg.ToString());
            }
        }

        private void ExecuteGetDataTask()
        {
            // Holds the ActorIDs already added, so that only the first row per actor is kept while
            // OnlyFirstPerioChecked is true.
            var arr = new List<int>();

            // Each fetch replaces the whole collection, so rows never pile up across fetches.
            this.Data = new ObservableCollection<PerioStatisticsRow>();
            foreach (DataRow dr in GetStatisticsDataSet().Tables[0].Rows)
            {
                // With the flag on, a row passes only if its ActorID is new; with it off, every
                // row passes. "First" follows the controller's row order: ActorIDs 7, 7, 9 give
                // rows for 7 and 9 with the flag, and all three without it. ActorID must unbox as
                // Int32 for the cast to succeed.
                if (!arr.Contains((Int32)dr["ActorID"]) || !OnlyFirstPerioChecked)
                {
                    this.Data.Add(new PerioStatisticsRow(dr));
                    arr.Add((int)dr["ActorID"]);
                }
            }

            // Needed because the Data setter does not notify.
            this.RaisePropertyChanged("Data");
        }

        /// <summary>
        /// Exports the grid's current contents, not Data directly.
        /// </summary>
        private void ExecuteExcelTask()
        {
            try
            {
                // Nothing happens until the grid has an ItemsSource, so exporting before any fetch
                // does nothing.
                if (this.View.Grid.ItemsSource != null)
                {
                    // The xlsx entry comes first in the filter, and the suggested name is result
                    // with the .xlsx extension.
                    var dlg = new SaveFileDialog {FileName = "result", DefaultExt = ".xlsx", Filter = "Excel 2010 (.xlsx)|*.xlsx|Excel 97 to 2003 (.xls)|*.xls"};

                    // Show save file dialog box
                    bool? result = dlg.ShowDialog();

                    // Process save file dialog box results
                    if (result == true)
                    {
                        string filename = dlg.FileName;
                        // The format follows the chosen file name: only names ending in xlsx get
                        // Excel 2010. Anything else, such as result.xls, is written as Excel
                        // 97-2003.
                        if (filename.EndsWith("xlsx"))
                        {
                            this.View.Grid.ExportToExcel(filename, ExcelVersion.Excel2010);
                        }
                        else
                        {
                            this.View.Grid.ExportToExcel(filename, ExcelVersion.Excel97to2003);
                        }
                        // Asks whether to open the saved file; Yes starts it with the application
                        // associated with its extension.
                        if (UserMessage.ShowQuestion("Vill du öppna filen?") == System.Windows.Forms.DialogResult.Yes)
                        {
                            Process.Start(filename);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                var messAg = e.Message;
                System.Windows.Forms.MessageBox.Show(messAg.ToString());
            }
        }

        /// <summary>
        /// Collects the current filter values into plain arguments at every fetch, so the latest UI
        /// state is always used.
        /// </summary>
        private DataSet GetStatisticsDataSet()
        {
            // These start at 0 and are filled by the sub-model through ref parameters.
            int iEnterprise = 0, iBusiness = 0, iEmployee = 0;
            this.AllEnterpriseBusinessEmployee.SetEnterpriseBusinessEmployee(
                ref iEnterprise,
                ref iBusiness,
                ref iEmployee);

            int actorGroupID = 0;

            // With no selection the ID stays 0, which is also the ID of the placeholder from
            // GetGroups, so both send the same value.
            if (this.SelectedGroup != null)
            {
                actorGroupID = this.SelectedGroup.ID;
            }

            // These defaults are passed on unchanged if the municipality/school model sets
            // nothing.
            int municipalityCodeID = 0, schoolID = 0;
            string schoolName = string.Empty;
            MunicipalityCodeSchool.GetIds(ref municipalityCodeID, ref schoolID, ref schoolName);

            // MinValue is what reaches the controller if the birth-year model leaves the dates
            // untouched.
            DateTime birthYearFrom = DateTime.MinValue, birthYearTo = DateTime.MinValue;
            BirthYearFromTo.GetDateIntervall(ref birthYearFrom, ref birthYearTo);

            // All filters go to the controller in one call, with the date range taken from From
            // and To of DateFromToYear.
            return
                Controller.GetStatistics(
                    iEnterprise,
                    iBusiness,
                    iEmployee,
                    actorGroupID,
                    DateFromToYear.From,
                    DateFromToYear.To,
                    municipalityCodeID,
                    schoolID,
                    schoolName,
                    birthYearFrom,
                    birthYearTo);
        }

        private ObservableCollection<CboItemOpus> GetGroups()
        {
            var result = new ObservableCollection<CboItemOpus>();

            DataSet ds = Controller.GetAllGroups();

            // The placeholder with ID 0 and an empty name comes first, giving the combo a no-group
            // choice; its ID equals the value sent when nothing is selected.
            result.Add(new CboItemOpus(0, ""));
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                // ActorGroupID must unbox as an int; GroupName is converted with ToString.
                result.Add(
                    new CboItemOpus(
                        (int)dr["ActorGroupID"],
                        dr["GroupName"].ToString()));
            }

            return result;
        }

        #region print

        private DataTable GetDataSetForPrintOut()
        {
            // Columns are added by name only, so each is string-typed, and numbers written into
            // them, totals included, are stored as text. The names must match those FillDataRow
            // writes and those GetRowStyles looks up.
            var dt = new DataTable("Result");
            dt.Columns.Add("CustomerNo");
            dt.Columns.Add("PerioTypeString");
            dt.Columns.Add("DateString");
            dt.Columns.Add("AmountTeeth");
            dt.Columns.Add("AmountImplants");
            dt.Columns.Add("DMFT");
            dt.Columns.Add("DMFS");
            dt.Columns.Add("DT");
            dt.Columns.Add("DS");
            dt.Columns.Add("MT");
            dt.Columns.Add("MS");
            dt.Columns.Add("FT");
            dt.Columns.Add("FS");
            dt.Columns.Add("CPITN_max");

            dt.Columns.Add("PocketsLess4");
            dt.Columns.Add("Pockets45");
            dt.Columns.Add("PocketsOver5");
            dt.Columns.Add("TeethsLess4");
            dt.Columns.Add("Teeths45");
            dt.Columns.Add("TeethsOver5");

            // BVS is printed but not totalled, so its cell in the sum row stays empty.
            dt.Columns.Add("BVS");

            dt.Columns.Add("PocketsOnImplantsLess4");
            dt.Columns.Add("PocketsOnImplants45");
            dt.Columns.Add("PocketsOnImplantsOver5");
            dt.Columns.Add("ImplantsLess4");
            dt.Columns.Add("Implants45");
            dt.Columns.Add("ImplantsOver5");

            // Each row copies its values into a fresh row of this table through FillDataRow.
            foreach (PerioStatisticsRow row in this.Data)
            {
                dt.Rows.Add(row.FillDataRow(dt.NewRow()));
            }

            // An empty row separates the data rows from the totals.
            dt.Rows.Add(dt.NewRow());

            // The totals row always comes last, even with no data rows, in which case every sum is
            // 0.
            dt.Rows.Add(AddSumRow(dt.NewRow()));

            return dt;
        }

        /// <summary>
        /// Sums each numeric property over Data rather than reading the table, and labels the row
        /// with the total text in CustomerNo. The type, date and BVS cells stay empty. Each Sum
        /// enumerates Data once more.
        /// </summary>
        private DataRow AddSumRow(DataRow dataRow)
        {
            dataRow["CustomerNo"] = Resources.PerioStatistics_Total;
            dataRow["AmountTeeth"] = this.Data.Sum(d => d.AmountTeeth);
            dataRow["AmountImplants"] = this.Data.Sum(d => d.AmountImplants);
            dataRow["DMFT"] = this.Data.Sum(d => d.DMFT);
            dataRow["DMFS"] = this.Data.Sum(d => d.DMFS);
            dataRow["DT"] = this.Data.Sum(d => d.DT);
            dataRow["DS"] = this.Data.Sum(d => d.DS);
            dataRow["MT"] = this.Data.Sum(d => d.MT);
            dataRow["MS"] = this.Data.Sum(d => d.MS);
            dataRow["FT"] = this.Data.Sum(d => d.FT);
            dataRow["FS"] = this.Data.Sum(d => d.FS);
            dataRow["CPITN_max"] = this.Data.Sum(d => d.CPITN_max);

            dataRow["PocketsLess4"] = this.Data.Sum(d => d.PocketsLess4);
            dataRow["Pockets45"] = this.Data.Sum(d => d.Pockets45);
            dataRow["PocketsOver5"] = this.Data.Sum(d => d.PocketsOver5);
            dataRow["TeethsLess4"] = this.Data.Sum(d => d.TeethsLess4);
            dataRow["Teeths45"] = this.Data.Sum(d => d.Teeths45);
            dataRow["TeethsOver5"] = this.Data.Sum(d => d.TeethsOver5);

            dataRow["PocketsOnImplantsLess4"] =
                this.Data.Sum(d => d.PocketsOnImplantsLess4);
            dataRow["PocketsOnImplants45"] =
                this.Data.Sum(d => d.PocketsOnImplants45);
            dataRow["PocketsOnImplantsOver5"] =
                this.Data.Sum(d => d.PocketsOnImplantsOver5);
            dataRow["ImplantsLess4"] = this.Data.Sum(d => d.ImplantsLess4);
            dataRow["Implants45"] = this.Data.Sum(d => d.Implants45);
            dataRow["ImplantsOver5"] = this.Data.Sum(d => d.ImplantsOver5);

            return dataRow;
        }


        /// <summary>
        ///     Defines the row style for the presentation
        /// </summary>
        private static List<RowStyle> GetRowStyles(DataSet ds)
        {
            // Builds one style per printed column, in the order the columns appear.
            var arrRowStyle = new List<RowStyle>();

            // Post-incremented on each add, giving positions 1 to 27 in add order, so moving an
            // Add call moves its printed column.
            var iColumnCounter = 1;

            // Columns["CustomerNo"].ToString() yields the column name because these columns have
            // no expression; an unknown name returns null and makes the ToString call throw.
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["CustomerNo"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_CustomerNo,
                    ColumnWidth = 14,
                    VisiblePosition = iColumnCounter++
                });

            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["PerioTypeString"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_PerioType,
                    ColumnWidth = 14,
                    VisiblePosition = iColumnCounter++
                });

            // The date column is the widest at 19; the two leading text columns use 14 and every
            // numeric column uses 8.
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["DateString"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_Date,
                    ColumnWidth = 19,
                    VisiblePosition = iColumnCounter++
                });

            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["AmountTeeth"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_AmountTeeth,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            // AmountImplants uses the Print variant of its resource header, as do the TeethsLess4
            // to TeethsOver5 and PocketsOnImplants columns below.
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["AmountImplants"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_AmountImplantsPrint,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });

            // The codes DMFT through FS use literal headers rather than resource strings.
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["DMFT"].ToString(),
                    HeaderText = "DMFT",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["DMFS"].ToString(),
                    HeaderText = "DMFS",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["DT"].ToString(),
                    HeaderText = "DT",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["DS"].ToString(),
                    HeaderText = "DS",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["MT"].ToString(),
                    HeaderText = "MT",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["MS"].ToString(),
                    HeaderText = "MS",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["FT"].ToString(),
                    HeaderText = "FT",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["FS"].ToString(),
                    HeaderText = "FS",
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });

            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["CPITN_max"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_CPITN_max,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["PocketsLess4"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_PocketsLess4,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["Pockets45"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_Pockets45,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["PocketsOver5"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_PocketsOver5,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["TeethsLess4"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_TeethsLess4Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["Teeths45"].ToString(),
                    HeaderText = Resources.PerioStatistics_Teeths45Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["TeethsOver5"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_TeethsOver5Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });

            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["BVS"].ToString(),
                    HeaderText = Resources.PerioStatistics_BVS,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });

            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["PocketsOnImplantsLess4"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_PocketsOnImplantsLess4Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["PocketsOnImplants45"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_PocketsOnImplants45Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField =
                        ds.Tables["Result"].Columns["PocketsOnImplantsOver5"]
                            .ToString(),
                    HeaderText = Resources.PerioStatistics_PocketsOnImplantsOver5Print,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            // The ImplantsLess4 to ImplantsOver5 columns use the plain resource headers rather
            // than the Print variants.
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["ImplantsLess4"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_ImplantsLess4,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["Implants45"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_Implants45,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });
            arrRowStyle.Add(
                new RowStyle
                {
                    DataField = ds.Tables["Result"].Columns["ImplantsOver5"]
                        .ToString(),
                    HeaderText = Resources.PerioStatistics_ImplantsOver5,
                    ColumnWidth = 8,
                    VisiblePosition = iColumnCounter++
                });

            return arrRowStyle;
        }

        #endregion
    }

    #endregion
}
