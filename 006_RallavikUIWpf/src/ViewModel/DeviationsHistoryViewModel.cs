/*
 * Lets the user list the deviation exports made between two dates, pick one, and then print a
 * report for it, save it to XML or send it again to the external deviation service. The fetch
 * command loads a table of exports, which ExportedDeviations turns into display items. Choosing an
 * item sets SelectedRow, which drives RowSelected and the CanExportToWebService flag. The save and
 * send actions first rebuild Data as statistics for the chosen export ID. View must be assigned
 * before the close command runs.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using System.Windows.Input;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DeviationService;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Reports;
using Rallavik.UI.Wpf.View;
using Rallavik.UI.Wpf.Properties;
using System.Data;
using System.ServiceModel;

namespace Rallavik.UI.Wpf.ViewModel
{
    public class DeviationsHistoryViewModel : ObservableObject
    {
        DateTime _fromDate;
        DateTime _toDate;
        OpenDeviationsHistoryEventArgs _args;
        DeviationController _controller;
        bool _rowSelected;
        CboItemOpus _selectedRow;
        /// <summary>
        /// Holds the first table of the last fetch and stays null until the fetch command has run,
        /// which leaves ExportedDeviations empty.
        /// </summary>
        DataTable _exportedDeviationsTable;
        private readonly ExternalServicesController _serviceController;

        public DeviationsHistoryViewModel(OpenDeviationsHistoryEventArgs args)
        {
            _args = args;
            var toDate = DateTime.Now;

            // Moving back DayOfYear - 1 days lands on the first day of the current year at the
            // current time of day; on day 45 the date moves back 44 days.
            FromDate = toDate.AddDays(-1 * DateTime.Now.DayOfYear + 1);
            ToDate = DateTime.Now;
            _serviceController = new ExternalServicesController();
        }
        public DeviationsHistory View { get; set; }

        public DeviationStatistics Data { get; set; }

        /// <summary>
        /// The controller is created on first read, so another one can be set through the setter
        /// before any fetch runs.
        /// </summary>
        public DeviationController Controller
        {
            get
            {
                if (_controller == null)
                    _controller = new DeviationController();
                return _controller;
            }
            set
            {
                _controller = value;
            }
        }

        public DataTable ExportedDeviationsTable
        {
            get { return _exportedDeviationsTable; }
            set { _exportedDeviationsTable = value; }
        }
        
        /// <summary>
        /// The collection is rebuilt from the table on every read, and the fetch raises a change
        /// for this name so the binding reads it again. Each row needs a non-null int
        /// DeviationExportID and a DateTime ExportDate, because the casts throw otherwise; an ID of
        /// 12 shows as 12 followed by its export date in parentheses.
        /// </summary>
        public ObservableCollection<CboItemOpus> ExportedDeviations
        {
            get
            {
                var exportedDeviations = new ObservableCollection<CboItemOpus>();
                if (ExportedDeviationsTable != null)
                {
                    foreach (DataRow row in ExportedDeviationsTable.Rows)
                    {
                        exportedDeviations.Add(new CboItemOpus((int)row["DeviationExportID"], row["DeviationExportID"].ToString() + " (" + (DateTime)row["ExportDate"] + ")"));
                    }
                }

                return exportedDeviations;
            }
        }

        public CboItemOpus SelectedRow
        {
            get { return _selectedRow; }

            set
            {
                // Any non-null item counts as a selection, and the RowSelected setter then
                // announces both RowSelected and CanExportToWebService.
                _selectedRow = value; 
                if (value != null)
                {
                    RowSelected = true;
                }
                else
                {
                    RowSelected = false;
                }
            }
        }

        public bool RowSelected
        {
            get { return _rowSelected; }

            set
            {
                _rowSelected = value;
                RaisePropertyChanged("RowSelected");
                // CanExportToWebService depends on RowSelected, so it must be announced again here
                // or a bound send button would keep its old enabled state.
                RaisePropertyChanged("CanExportToWebService");
            }
        }


        public DateTime FromDate
        {
            get { return _fromDate; }
            set
            {
                _fromDate = value;
                RaisePropertyChanged("FromDate");
            }
        }

        public DateTime ToDate
        {
            get { return _toDate; }
            set
            {
                _toDate = value;
                RaisePropertyChanged("ToDate");
            }
        }

        /// <summary>
        /// Each command getter returns a new RelayCommand on every read, wrapping the matching
        /// Execute method.
        /// </summary>
        public ICommand GetChoosenDataTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteGetChoosenDataTask));
            }
        }

        public ICommand ShowReportTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteShowReportTask));
            }
        }

        public ICommand SendAgainTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteSendAgainTask));
            }
        }

        public ICommand SaveToDiskTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteSaveToDiskTask));
            }
        }

        public ICommand CloseTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteCloseTask));
            }
        }

        void ExecuteGetChoosenDataTask()
        {
            // Only the first table of the returned set is kept, and it covers the range currently
            // bound to FromDate and ToDate.
            ExportedDeviationsTable = Controller.GetAllExported(FromDate, ToDate).Tables[0];
            RaisePropertyChanged("ExportedDeviations");
        }
        void ExecuteShowReportTask()
        {
            if(SelectedRow != null)
            {
                // The report is built from the selected export's ID and printed in landscape, all
                // pages.
                var rpt = new rptDeviationStatisticsIndividual(SelectedRow.ID);
                rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;

                PrintUI.PrintReport(rpt, PrintType.AllPages);
            }
            else
            {
                MessageBox.Show(Resources.DeviationsHistory_msgWhenNoChosenFile);
            }
        }
        void ExecuteSaveToDiskTask()
        {

            if (_selectedRow != null)
            {

                var exportID = SelectedRow.ID;

                // Data is replaced with statistics for the chosen export, which then writes its
                // XML under the same ID.
                Data = new DeviationStatistics(exportID);

                Data.ExportToXML(exportID);
            }
            else
            {
                MessageBox.Show(Resources.DeviationsHistory_msgWhenNoChosenFile);
            }
        }

        void ExecuteSendAgainTask()
        {
            // prevent from running when the button is disabled due to mangled settings
            if (_selectedRow == null)
                return;
            // Returns without a message when no service is configured, matching the disabled state
            // that CanExportToWebService gives the button.
            if (!_serviceController.IsBralaniaServiceConfigured())
                return;

            var readyToSend = false;
            // The connection is tested first so each known failure gets its own message.
            // readyToSend becomes true only when the test call returns without throwing, and any
            // exception stops the send.
            try
            {
                // test that the service works
                _serviceController.TestDeviationServiceConnection();
                readyToSend = true;
            }
            catch (TimeoutException)
            {
                MessageBox.Show("Colosseums avikelsehanteringstjänst svarar inte. Kontrollera att det inte förekommer några driftsstörningar, samt att rätt adress är angiven till servicen under \"Verktyg->Alla behandlare->Externa tjänster\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            catch (EndpointNotFoundException)
            {
                MessageBox.Show("Den konfigurerade servicen finns inte på angiven server. Kontrollera att rätt address finns under \"Verktyg->Alla behandlare->Externa tjänster\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (UriFormatException)
            {
                MessageBox.Show("Den angivna addressen för avvikenlser har inte en giltig url. Kontrollera att rätt address finns under \"Verktyg->Alla behandlare->Externa tjänster.\"", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Ett internt fel inträffade i Colosseum webbtjänst när kopplingen till tjänsten skulle testas. Följande fel uppstod: " + ex.Message, "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            if (!readyToSend)
                return;

            try
            {

                // A client is fetched only after a passing test and handed to the statistics
                // object, which sends the selected export. The success message shows only if
                // nothing threw.
                var service = _serviceController.GetBralaniaDeviationClient();
                var exportID = SelectedRow.ID;

                Data = new DeviationStatistics(exportID);

                Data.ExportToWebService(exportID, service);

                MessageBox.Show("Avikelserna har skickats igen", "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Information);


            }
            catch (Exception ex)
            {
                MessageBox.Show("Ett internt fel inträffade i Colosseum webbtjänst när kopplingen till tjänsten skulle testas. Följande fel uppstod: " + ex.Message, "Exportera avvikelse", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        public bool CanExportToWebService
        {
            get
            {
                // The controller is asked again on every read, so a change in configuration shows
                // once this property is announced.
                return RowSelected && _serviceController.IsBralaniaServiceConfigured();
            }
        }

        void ExecuteCloseTask()
        {
            // View must have been assigned by whoever opened the window, since a null View throws
            // here.
            View.Close();
        }
    }
}
