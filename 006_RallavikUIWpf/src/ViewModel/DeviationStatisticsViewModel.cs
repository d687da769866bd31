/*
 * Backs a WPF screen that fetches deviation statistics for a date range and a scope (all,
 * enterprise, business or employee), shows them, prints them, saves them as Excel XML, and exports
 * not-yet-exported deviations. Fetch and export both call GetStatisticsDataSet, which reads the
 * scope and dates from the two child view models, and then fill a fresh DeviationStatistics
 * through UpdateDeviationStatistics. Print and Excel read the Data those calls leave behind,
 * choosing between the sums table and the per-patient table by SelectedTab. Export first stores an
 * export record and tags each fetched deviation with its ID, then sends the data either to the
 * configured web service or to an XML file.
 */
namespace Rallavik.UI.Wpf.ViewModel
{
    #region Using Directives

    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.IO;
    using System.ServiceModel;
    using System.Windows.Input;

    using DataDynamics.ActiveReports;
    using DataDynamics.ActiveReports.Document;

    using OPUS.BusinessLogic;
    using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Coordinators;
    using OPUS.BusinessLogic.DeviationService;
    using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.EventArg.OpenView;
    using OPUS.BusinessLogic.Helpers;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using Rallavik.UI.Wpf.MVVM;
    using Rallavik.UI.Wpf.Properties;
    using Rallavik.UI.Wpf.Reports;
    using Rallavik.UI.Wpf.View;
    using Rallavik.UI.Wpf.ViewModel.BaseViewModels;

    using DialogResult = System.Windows.Forms.DialogResult;
    using MessageBox = System.Windows.Forms.MessageBox;
    using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
    using MessageBoxDefaultButton = System.Windows.Forms.MessageBoxDefaultButton;
    using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
    using SaveFileDialog = System.Windows.Forms.SaveFileDialog;

    #endregion

    public partial class DeviationStatisticsViewModel : ObservableObject
    {
        /// <summary>
        /// Holds the date interval; its From and To values are what the statistics query and the
        /// printed header use.
        /// </summary>
        private DateFromToYearBaseViewModel dateFromToYear;
        /// <summary>
        /// Holds the scope radio choice and the selected enterprise, business or employee, which
        /// SetEnterpriseBusinessEmployee turns into the three query IDs.
        /// </summary>
        private AllEnterpriseBusinessEmployeeBaseViewModel allEnterpriseBusinessEmployee;

        private DeviationController _controller;
        private bool _dataFetched;

        private bool _onlyNotExported;

        private int _selectedTab = 0;
        private int _userID;

        /// <summary>
        /// Starts the interval on the first day of the current year: with DayOfYear 45,
        /// AddDays(-44) lands on day 1 at the current time of day. The default scope is enterprise
        /// when the user may export enterprise statistics, otherwise business.
        /// </summary>
        public DeviationStatisticsViewModel()
        {
            AllEnterpriseBusinessEmployee = new AllEnterpriseBusinessEmployeeBaseViewModel();
            DateFromToYear = new DateFromToYearBaseViewModel();

            DateFromToYear.DateIntervallChecked = true;
            DateFromToYear.FromDate = DateTime.Now.AddDays(-1 * DateTime.Now.DayOfYear + 1);
            DateFromToYear.ToDate = DateTime.Now;

            if (OpusGlobal.Instance().App.Permission.HasAccess(Entity.DeviationStatisticsEnterprise, Permission.Export))
            {
                AllEnterpriseBusinessEmployee.EnterpriseChecked = true;
            }
            else
            {
                AllEnterpriseBusinessEmployee.BusinessChecked = true;
            }
        }

        public DateFromToYearBaseViewModel DateFromToYear
        {
            get
            {
                return dateFromToYear;
            }
            set
            {
                dateFromToYear = value;
            }
        }

        public AllEnterpriseBusinessEmployeeBaseViewModel AllEnterpriseBusinessEmployee
        {
            get
            {
                return allEnterpriseBusinessEmployee;
            }
            set
            {
                allEnterpriseBusinessEmployee = value;
            }
        }

        /// <summary>
        /// Created lazily on first read, so a controller assigned through the setter before that is
        /// used instead of a new one.
        /// </summary>
        public DeviationController Controller
        {
            get
            {
                if (_controller == null)
                {
                    _controller = new DeviationController();
                }
                return _controller;
            }
            set { _controller = value; }
        }

        /// <summary>
        /// Replaced by a new instance on every fetch and export; print and Excel dereference it
        /// without a null check, so they expect a fetch or export to have run first.
        /// </summary>
        public DeviationStatistics Data { get; set; }

        /// <summary>
        /// Raises change notification so bindings can enable the parts of the view that need
        /// fetched data.
        /// </summary>
        public bool DataFetched
        {
            get { return _dataFetched; }
            set
            {
                _dataFetched = value;
                RaisePropertyChanged("DataFetched");
            }
        }

        /// <summary>
        /// Serves as the CanExecute of ExportTask. The all and employee scopes never allow export;
        /// enterprise checks the global permission; business loads that business's own permissions,
        /// which needs SelectedBusiness to be set; with no scope checked it returns true.
        /// </summary>
        public bool ExportAllowed
        {
            get
            {
                if (AllEnterpriseBusinessEmployee.AllChecked || AllEnterpriseBusinessEmployee.EmployeeChecked)
                {
                    return false;
                }
                if (AllEnterpriseBusinessEmployee.EnterpriseChecked)
                {
                    return OpusGlobal.Instance().App.Permission.HasAccess(Entity.DeviationStatisticsEnterprise, Permission.Export);
                }
                if (AllEnterpriseBusinessEmployee.BusinessChecked)
                {
                    var permissions = new OPUSPermission();
                    permissions.LoadBusinessPermission(AllEnterpriseBusinessEmployee.SelectedBusiness.ID);
                    return permissions.HasAccess(Entity.DeviationStatisticsBusiness, Permission.Export);
                }
                return true;
            }
        }

        public bool OnlyNotExported
        {
            get { return _onlyNotExported; }
            set
            {
                _onlyNotExported = value;
                RaisePropertyChanged("OnlyNotExported");
            }
        }

        /// <summary>
        /// Tab 0 selects the sums output in print and Excel; any other value selects the
        /// per-patient table. The setter raises no change notification.
        /// </summary>
        public int SelectedTab
        {
            get { return _selectedTab; }
            set { _selectedTab = value; }
        }

        public DeviationStatisticsView View { get; set; }


        #region Command

        /// <summary>
        /// Each command getter builds a new RelayCommand on every read rather than caching one.
        /// </summary>
        public ICommand CloseTask
        {
            get { return new RelayCommand(ExecuteCloseTask); }
        }


        /// <summary>
        /// The command can execute only while ExportAllowed is true, so the permission check runs
        /// again whenever the command is queried.
        /// </summary>
        public ICommand ExportTask
        {
            get { return new RelayCommand(ExecuteExportTask, () => ExportAllowed); }
        }

        public ICommand GetDataTask
        {
            get { return new RelayCommand(ExecuteGetDataTask); }
        }

        public ICommand HistoryTask
        {
            get { return new RelayCommand(ExecuteHistoryTask); }
        }


        #endregion

        private void ExecuteCloseTask()
        {
            View.Close();
        }

        /// <summary>
        /// A fresh DeviationStatistics is created before filling, so counts from an earlier fetch
        /// are not added twice. Data has no notifying setter, so the change is raised by hand after
        /// the flag.
        /// </summary>
        private void ExecuteGetDataTask()
        {
            Data = new DeviationStatistics();

            DataSet ds = GetStatisticsDataSet();
            UpdateDeviationStatistics(ds);
            DataFetched = true;
            RaisePropertyChanged("Data");
        }



        /// <summary>
        /// Makes one report column style per column of the IndividualData table, each 30 wide, with
        /// visible positions numbered from 1 in column order. DataField reuses the header text, so
        /// the report binds by caption; a DataColumn with no separate caption reports its
        /// ColumnName as caption, which here is the localized name given in GetPatientDataTable.
        /// </summary>
        private List<RowStyle> GetRowStyles(DataSet ds)
        {
            List<RowStyle> styles = new List<RowStyle>();
            RowStyle stl;
            int i = 1;
            foreach (DataColumn col in ds.Tables["IndividualData"].Columns )
            {
                stl = new RowStyle();
                stl.ColumnWidth = 30;
                stl.HeaderText = col.Caption;
                stl.DataField = stl.HeaderText;
                stl.VisiblePosition = i;
                i++;
                styles.Add(stl);
            }
            return styles;
        }


        /// <summary>
        /// Works on a copy so the renames below leave Data.PatientDataTable untouched for later
        /// calls. Each source column is looked up by its fixed name; the column indexer yields null
        /// for a missing name, so a missing column fails here, and two columns renamed to the same
        /// text raise a duplicate-name error.
        /// </summary>
        private DataTable GetPatientDataTable()
        {
            DataTable dt = Data.PatientDataTable.Copy();
            dt.Columns["PatientCustomerNo"].ColumnName = Resources.Deviation_lblCustomerNo;
            dt.Columns["PatientPersonalNo"].ColumnName = "SSN";
            dt.Columns["PatientName"].ColumnName = Resources.Deviation_lblPatientName;

            dt.Columns["FillingDroppedFractured"].ColumnName = Resources.Deviation_FillingDroppedFractured;
            dt.Columns["FillingHypersensibilityPercussion"].ColumnName = Resources.Deviation_FillingHypersensibilityPercussion;
            dt.Columns["FillingGrinding"].ColumnName = Resources.Deviation_FillingGrinding;
            dt.Columns["FillingRemake"].ColumnName = Resources.Deviation_FillingRemake;
            dt.Columns["FillingOther"].ColumnName = Resources.Deviation_FillingOther;
            //Prosthetics
            dt.Columns["ProstheticsImpression"].ColumnName = Resources.Deviation_ProstheticsImpression;
            dt.Columns["ProstheticsScan"].ColumnName = Resources.Deviation_ProstheticsScan;
            dt.Columns["ProstheticsFracture"].ColumnName = Resources.Deviation_ProstheticsFracture;
            // This header is the only one given a trailing colon after the resource text.
            dt.Columns["ProstheticsHypersensibilityPercussion"].ColumnName = Resources.Deviation_ProstheticsHypersensibilityPercussion + ":";
            dt.Columns["ProstheticsDeliveryDentalLab"].ColumnName = Resources.Deviation_ProstheticsDentalLab;
            dt.Columns["ProstheticsFitting"].ColumnName = Resources.Deviation_ProstheticsFitting;
            dt.Columns["ProstheticsProvisorium"].ColumnName = Resources.Deviation_ProstheticsProvisorium;
            dt.Columns["ProstheticsOther"].ColumnName = Resources.Deviation_ProstheticsOther;
            //Endodontics
            dt.Columns["EndodonticsInstrumentFracture"].ColumnName = Resources.Deviation_EndodonticsInstrumentFracture;
            dt.Columns["EndodonticsPerforation"].ColumnName = Resources.Deviation_EndodonticsPerforation;
            dt.Columns["EndodonticsCrownRootFracture"].ColumnName = Resources.Deviation_EndodonticsCrownRootFracture;
            dt.Columns["EndodonticsProvisoriumDislodged"].ColumnName = Resources.Deviation_EndodonticsProvisoriumDislodged;
            dt.Columns["EndodonticsShortRootfilling"].ColumnName = Resources.Deviation_EndodonticsShortRootFilling;
            dt.Columns["EndodonticsRootFillingExcess"].ColumnName = Resources.Deviation_EndodonticsRootFillingExcess;
            dt.Columns["EndodonticsSymptomatic"].ColumnName = Resources.Deviation_EndodonticsSymptomatic;
            dt.Columns["EndodonticsOther"].ColumnName = Resources.Deviation_EndodonticsOther;
            //Surgery
            dt.Columns["SurgeryPostOpSymptom"].ColumnName = Resources.Deviation_SurgeryPostOpSymptom;
            dt.Columns["SurgeryParesthesia"].ColumnName = Resources.Deviation_SurgeryParesthesia;
            dt.Columns["SurgeryOther"].ColumnName = Resources.Deviation_SurgeryOther;
            //XRay
            dt.Columns["XrayLostRadiograph"].ColumnName = Resources.Deviation_XRayLostRadiograph;
            dt.Columns["XrayIo"].ColumnName = Resources.Deviation_XRayIO;
            dt.Columns["XrayOpg"].ColumnName = Resources.Deviation_XRayOPG;
            dt.Columns["XrayCbct"].ColumnName = Resources.Deviation_XRayCBCT;
            dt.Columns["XrayOther"].ColumnName = Resources.Deviation_XrayOther;
            //Orthodontics
            dt.Columns["OrthodonticsCaries"].ColumnName = Resources.Deviation_OrthodonticsCaries;
            dt.Columns["OrthodonticsPulpaNecrosis"].ColumnName = Resources.Deviation_OrthodonticsPulpaNecrosis;
            dt.Columns["OrthodonticsRootResorption"].ColumnName = Resources.Deviation_OrthodonticsRootResorption;
            dt.Columns["OrthodonticsOther"].ColumnName = Resources.Deviation_OrthodonticsOther;
            //Pedodontics
            dt.Columns["Pedodontics"].ColumnName = Resources.Deviation_Pedodontics;
            dt.Columns["PedodonticsOther"].ColumnName = Resources.Deviation_PedodonticsOther;
            //IT
            dt.Columns["ItBackUp"].ColumnName = Resources.Deviation_ITBackUp;
            dt.Columns["ItInfringementPrivacy"].ColumnName = Resources.Deviation_ITInfringementPrivacy;
            dt.Columns["ItSystemOutOfOrder"].ColumnName = Resources.Deviation_ITSystemOutOfOrder;
            dt.Columns["ItOther"].ColumnName = Resources.Deviation_ItOther;
            //Customer Care
            dt.Columns["CustomercareNew"].ColumnName = Resources.Deviation_CustomerCareNew;
            dt.Columns["CustomercareAudit"].ColumnName = Resources.Deviation_CustomerCareAudit;
            dt.Columns["CustomercareCalculations"].ColumnName = Resources.Deviation_CustomerCareCalculations;
            dt.Columns["CustomercareDissatisfaction"].ColumnName = Resources.Deviation_CustomerCareDissatisfaction;
            dt.Columns["CustomercareOther"].ColumnName = Resources.Deviation_CustomercareOther;
            // Other
            dt.Columns["Other"].ColumnName = Resources.Deviation_lblOther;

            return dt;
        }


        /// <summary>
        /// Ignores the dates the user chose: it resets From to the oldest not-exported date for the
        /// selected business and To to today, and turns on OnlyNotExported, so only deviations not
        /// yet exported are fetched. These changes stay on the screen even when the user declines.
        /// </summary>
        private void ExecuteExportTask()
        {
            int opusViewID = 0;
            int businessID = 0;
            int employeeID = 0;

            AllEnterpriseBusinessEmployee.SetEnterpriseBusinessEmployee(ref opusViewID, ref businessID, ref employeeID);
            Data = new DeviationStatistics();
            DateFromToYear.DateIntervallChecked = true;
            DateFromToYear.FromDate = Controller.GetOldestNotExportedDate(businessID);
            DateFromToYear.ToDate = DateTime.Now.Date;
            OnlyNotExported = true;

            DataSet ds = GetStatisticsDataSet();
            // The total counts rows in the first three tables by index; each row is one deviation
            // to export.
            int rows = ds.Tables[0].Rows.Count + ds.Tables[1].Rows.Count + ds.Tables[2].Rows.Count;

            if (rows > 0)
            {
                // Declining returns before anything is stored, so no export record is created and
                // no deviation is marked.
                if (MessageBox.Show(ExportConfirmationMessage(rows), "Exportera avvikelse", MessageBoxButtons.YesNo) != DialogResult.Yes)
                {
                    return;
                }

                // The export view shows exactly the data being exported by filling Data from the
                // same data set.
                UpdateDeviationStatistics(ds);
                DataFetched = true;
                RaisePropertyChanged("Data");

                _userID = OpusGlobal.Instance().ActiveUser.UserID;

                //Create new DeviationExport row;
                int exportID = Controller.SaveExportedDevation(DateFromToYear.From, DateFromToYear.To, opusViewID, businessID, employeeID, _userID);
                //Then set all the exported deviations with the DeviationExport_ID
                foreach (DataRow row in ds.Tables[0].Rows)
                {
                    Controller.SetDeviationExported((Guid)row["DeviationGUID"], exportID);
                }
                foreach (DataRow row in ds.Tables[1].Rows)
                {
                    Controller.SetDeviationExported((Guid) row["DeviationGUID"], exportID);
                }
                foreach (DataRow row in ds.Tables[2].Rows)
                {
                    Controller.SetDeviationExported((Guid) row["NewDeviationId"], exportID);
                }
                var extService = new ExternalServicesController();
                //Check if service is set, choose way of exporting.
                if (extService.IsBralaniaServiceConfigured())
                {
                    // The tags above are already stored when this test runs. Each failure type
                    // shows its own message and leaves the flag false, so the method returns
                    // without sending anything or writing XML.
                    bool exportWebServiceExists = false;
                    try
                    {
                        extService.TestDeviationServiceConnection();
                        exportWebServiceExists = true;
                    }
                    catch (TimeoutException)
                    {
                        MessageBox.Show("Brightdents avikelsehanteringstjänst svarar inte. Kontrollera att det inte förekommer några driftsstörningar, samt att rätt adress är angiven till servicen under \"Verktyg->Externa tjänster.\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
                    }
                    catch (EndpointNotFoundException)
                    {
                        MessageBox.Show("Den konfigurerade servicen finns inte på angiven server. Kontrollera att rätt address finns under \"Verktyg->Alla behandlare->Externa tjänster\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
                    }
                    catch (UriFormatException)
                    {
                        MessageBox.Show("Den angivna addressen för avvikenlser har inte en giltig url. Kontrollera att rätt address finns under \"Verktyg->Alla behandlare->Externa tjänster.\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("Ett internt fel inträffade i Brightdent webbtjänst när kopplingen till tjänsten skulle testas. Följande fel uppstod: "+ex.Message, "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
                    }
                    if (!exportWebServiceExists)
                    {
                        return;
                    }
                    DeviationClient deviationClient = extService.GetBralaniaDeviationClient();
                    Data.ExportToWebService(exportID, deviationClient);
                    // Picks the plural or singular wording for the result message; rows is at
                    // least 1 here.
                    if (rows > 1)
                    {
                        MessageBox.Show(rows + " avvikelser har exporterats", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1);
                    }
                    else
                    {
                        MessageBox.Show("1 avvikelse har exporterats.", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1);
                    }
                }
                else
                {
                    //Export patientstatistics to XML
                    Data.ExportToXML(exportID);
                    MessageBox.Show(rows + " avvikelser är exporterade! \n DeviationExport_ID_" + exportID + ".xml är skapad!", "Exportera avvikelse", MessageBoxButtons.OK);
                }
            }
            else
            {
                // Reached when the not-exported query for the computed interval returns no rows in
                // any of the three tables.
                MessageBox.Show("Det finns inga avvikelser att exportera!", "Exportera avvikelse", MessageBoxButtons.OK);
            }
        }



        /// <summary>
        /// Only called with a positive count, so values below 2 mean exactly one deviation; rows 3
        /// gives "Vill du exportera 3 avvikelser?".
        /// </summary>
        private static string ExportConfirmationMessage(int rows)
        {
            if (rows < 2)
            {
                return "Vill du exportera 1 avvikelse?";
            }
            return "Vill du exportera " + rows + " avvikelser?";
        }

        /// <summary>
        /// Opening the history view is left to whatever listens on the task queue, so this view
        /// model holds no reference to that view.
        /// </summary>
        private void ExecuteHistoryTask()
        {
            MessageBroker.Instance().PostMessage(this, new OpenDeviationsHistoryEventArgs(), MessageQueues.Task);
        }

        /// <summary>
        /// Checks enterprise, business and employee in that order and returns the first checked
        /// selection's display name, falling back to "Alla" for the all scope. The selected item
        /// for the checked scope must not be null.
        /// </summary>
        private string GetSelectedFilterString()
        {
            if (AllEnterpriseBusinessEmployee.EnterpriseChecked)
            {
                return AllEnterpriseBusinessEmployee.SelectedEnterprise.DisplayedName;
            }
            if (AllEnterpriseBusinessEmployee.BusinessChecked)
            {
                return AllEnterpriseBusinessEmployee.SelectedBusiness.DisplayedName;
            }
            if (AllEnterpriseBusinessEmployee.EmployeeChecked)
            {
                return AllEnterpriseBusinessEmployee.SelectedEmployee.DisplayedName;
            }
            return "Alla";
        }

        /// <summary>
        /// Adds every row from Deviations and OriginalRestoredDeviations by patient ID and
        /// deviation ID, then applies RestoredDeviations by the JrOrg_ID column. Data must already
        /// be a new DeviationStatistics, and the three named tables and their columns must exist in
        /// the data set.
        /// </summary>
        private void UpdateDeviationStatistics(DataSet ds)
        {
            foreach (DataRow row in ds.Tables["Deviations"].Rows)
            {
                Data.AddDeviation((int)row["PID"], (int)row["ID"]);
            }
            foreach (DataRow row in ds.Tables["OriginalRestoredDeviations"].Rows)
            {
                Data.AddDeviation((int) row["PID"], (int) row["ID"]);
            }
            foreach (DataRow row in ds.Tables["RestoredDeviations"].Rows)
            {
                Data.RestoreDeviation((int)row["PID"], (int)row["JrOrg_ID"]);
            }
        }

        /// <summary>
        /// Both fetch and export use this query; the scope IDs start at 0 and are filled through
        /// the ref parameters, and the last argument is always 0.
        /// </summary>
        private DataSet GetStatisticsDataSet()
        {
            int opusViewID = 0;
            int businessID = 0;
            int employeeID = 0;
            AllEnterpriseBusinessEmployee.SetEnterpriseBusinessEmployee(ref opusViewID, ref businessID, ref employeeID);
            return Controller.GetStatistics(opusViewID, businessID, employeeID, DateFromToYear.From, DateFromToYear.To, OnlyNotExported, 0);
        }

        /// <summary>
        /// Copies the interval and the scope text into Data first, because both reports read their
        /// header values from it.
        /// </summary>
        private void ExecutePrintTask()
        {
            Data.FromDate = DateFromToYear.From;
            Data.ToDate = DateFromToYear.To;
            Data.SelectedFilter = GetSelectedFilterString();

            ActiveReport rpt;
            if (_selectedTab == 0)
            {
                rpt = new rptDeviationStatisticsSums(Data);
                rpt.PageSettings.Orientation = PageOrientation.Portrait;
            }
            else
            {
                // The per-patient report gets a new data set holding one table named
                // IndividualData, the name GetRowStyles and the report both look the table up by.
                // The date line shows ToDate minus one day, so a To value one day past the last
                // included day prints that last day.
                DataSet individualData = new DataSet();
                individualData.Tables.Add(GetPatientDataTable());
                rpt = new rptDynamicDataset(individualData, "IndividualData", GetRowStyles(individualData), false, Resources.Deviation_HeaderIndividualData, Resources.Deviation_lblDateIntervall + Data.FromDate.ToShortDateString() + " - " + Data.ToDate.AddDays(-1).ToShortDateString(), Data.SelectedFilter, "", true, true, 10f, 0.4f, false);
            }
            // Both reports go to a print preview rather than straight to a printer.
            PrintUI.PrintReport(rpt, PrintType.PrintPreview);
        }

        public ICommand PrintTask
        {
            get { return new RelayCommand(ExecutePrintTask); }
        }

        /// <summary>
        /// Writes the same table the current tab would print: the totals for tab 0, the renamed
        /// per-patient copy otherwise. A cancelled dialog writes nothing.
        /// </summary>
        private void ExecuteExcelTask()
        {
            SaveFileDialog saveDialog = new SaveFileDialog();
            saveDialog.FileName = "result";
            saveDialog.DefaultExt = ".xml";
            saveDialog.Filter = "Excel XML|*.xml";
            if (saveDialog.ShowDialog() == DialogResult.OK)
            {
                if (_selectedTab == 0)
                {
                    // The helper receives both the chosen path and a StreamWriter already opened
                    // on that path.
                    ExcelHelper.ToExcel(Data.TotalDataTable, saveDialog.FileName, new StreamWriter(saveDialog.FileName));
                }
                else
                {
                    ExcelHelper.ToExcel(GetPatientDataTable(), saveDialog.FileName, new StreamWriter(saveDialog.FileName));
                }
            }
        }

        public ICommand ExcelTask
        {
            get { return new RelayCommand(ExecuteExcelTask); }
        }
    }
}
