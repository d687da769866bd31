// Members of frmOPUSMain.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Data;
using OPUS.UI.General;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Controllers;
using OpusArrivalRegister;
using OPUS.DataAccess.Main;
using OPUS.Data.Main;
using OPUS.DataAccess;
using System.Timers;
using Ionic.Zip;
using log4net;
using OPUS.Original;
using System.Diagnostics;
using OPUS.Global;
using Infragistics.Shared;
using Rallavik.SFM;
using Rallavik.EPrescription.Finnish;
using System.Runtime.InteropServices;
using System.Data.SqlClient;
using System.Reflection;
using System.Xml.Serialization;
using OPUS.BusinessLogic;
using PatientDataSelection = OPUS.Data.Main.PatientDataSelection;
using OPUS.UI.Main;
using OPUS.UI.Main.Helper;
using System.Net.Http;
using Newtonsoft.Json;
using OPUS.BusinessLogic;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        // waits for: ElderixRunFunction, which waits itself
        private void V8RunCommand(string command)
        {
            if (string.IsNullOrEmpty(command))
            {
                return;
            }

            // Mirror requests only sync the patient, business and employee selection. They neither
            // bring the window forward nor run a function.
            bool mirrorRequest = ElderixMirrorRequest(command);

            if (!mirrorRequest)
            {
                // The window is shown before the command is parsed. A command that later fails the
                // focus check or validation still leaves the window in front.
                ElderixShowOpusWindow();
            }

            // Logout is handled before the focus check, so it is carried out even while a modal
            // window keeps the form from getting focus. _elderixPerformingLogout keeps a repeated
            // logout command from starting a second logout.
            if (ElderixLogoutRequest(command))
            {
                if (!_elderixPerformingLogout)
                {
                    PerformLogout();
                }

                return;
            }

            if (!ElderixCanGetFocus(mirrorRequest))
            {
                return;
            }

            int customerId = 0;
            int businessId = 0;
            int employeeId = 0;
            string function = string.Empty;
            List<int> ids = new List<int>();
            List<Guid> guids = new List<Guid>();
            string parameters = string.Empty;
            string functionEncrypted = string.Empty;
            string functionEncryptedMirror = string.Empty;
            string functionDecrypted = string.Empty;

            // Every selection and function run depends on this succeeding. An invalid command
            // returns with nothing changed apart from the window being shown.
            bool valid = new ElderixBridge().ValidateCommand(command, out customerId, out businessId, out employeeId, out function, out ids, out parameters, out guids, out functionEncrypted, out functionEncryptedMirror, out functionDecrypted);

            if (!valid)
            {
                return;
            }

            // This runs on every valid command. It writes EnableChangePatientInJournalAccounts as
            // "True" whenever IsCustomerChangeDisabledInElderix returns false.
            ElderixDisableCustomerChangeInV7();

            ElderixSelectPatientBusinessEmployee(customerId, businessId, employeeId, command);

            if (!mirrorRequest)
            {
                ElderixRunFunction(function, ids, parameters, guids, functionDecrypted);
            }
        }


        // waits for: The name 'OpenAuthorizationAssignment' does not exist in the current context (frmOPUS.6.2.Waiting.cs; the rest of its chain builds: OpenToolsExportDentiGroup, OpenRecordText, ElderixBrowserRefresh)
        /// <summary>
        /// Runs the Elderix function.
        /// </summary>
        /// <param name="function">The function to run.</param>
        /// <param name="ids">List of ids to be used.</param>
        /// <param name="parameters">Parameters to be used like the deprecated access token.</param>
        /// <param name="guids">List of Guids to be used.</param>
        /// <param name="title">Decrypted value of the title in case of browser communication document.</param>
        private void ElderixRunFunction(string function, List<int> ids, string parameters, List<Guid> guids, string title)
        {
            // Branches are tested in this order and the first match returns. A branch with an
            // ids.Count or guids.Count condition falls through to later checks when the count is
            // not exactly one, and finally reaches the not-supported message.
            ElderixBridge elderixBridge = new ElderixBridge();

            if (elderixBridge.IsFunctionFound(function, "AboutOpusDental"))
            {
                OpenAbout();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AccountingSoftware"))
            {
                OpenSetupWorkstationAccountingLink();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ActivityEventLog"))
            {
                OpenReportsAuditing();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ActivityLogging"))
            {
                OpenSetupAllAuditing();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Appointments"))
            {
                OpenAppointments();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AppointmentBookTexts"))
            {
                OpenAppointmentBookTexts();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AppointmentStatistics"))
            {
                // Branches that pass true to their open method, and those that open the dental
                // record, return without minimizing, so the window stays in front.
                OpenAppointmentStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AuthorizationAssignment"))
            {
                OpenAuthorizationAssignment();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CardPayment"))
            {
                OpenCard();
                ElderixMinimizeToTaskBar();
                // title is the decrypted function value. The browser refresh runs only after the
                // window has been minimized, and the same order applies to cash payment and
                // invoicing.
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CashPayment"))
            {
                OpenCash();
                ElderixMinimizeToTaskBar();
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CheckoutDiary"))
            {
                // checkout diary
                OpenOpusEconomy(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CompanyInformation"))
            {
                OpenActiveCompanyInfo();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CommunicationDocument") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationDocument, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplate") && guids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplate, -1, guids[0], -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplates"))
            {
                OpenDentalRecord(false, ElderixJournalFunction.CommunicationTemplates, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplatesEdit"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplatesEdit, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CountyStatistics") && ids.Count == 1)
            {
                OpenTVR2008List(new OpenTVR008ListEventArgs(true, ids[0].ToString(), true));
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DentalRecordStatistics"))
            {
                OpenDRStatistic(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DentalJournalPrintout"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.DentalJournalPrintout, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DeviationStatistics"))
            {
                OpenDeviationStatistics();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EconomicAppBookStatistics"))
            {
                OpenEconomickSchedularStatisticsFromElderix();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EditTemplates"))
            {
                OpenEditTemplates();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EmailHistory"))
            {
                OpenEmailHistory(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Epicrisis") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.Epicrisis, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisEndodontics"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisEndodontics, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisGeneral"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisGeneral, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisParodBarGraph"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodBarGraph, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisParodVisibleTeeth"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodVisibleTeeth, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisReceived") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisReceived, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisSurgery"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisSurgery, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisTrauma"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisTrauma, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Epidemiology"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.Epidemiology, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EPrescriptionNew"))
            {
                OpenEprescriptionCreateNew();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EPrescriptionHistory"))
            {
                OpenEPrescriptionHistory();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExaminationAndTreatmentRecommendations"))
            {
                // diagnose coding exam/treat
                OpenDentalRecordElderix(false, ElderixJournalFunction.ExaminationAndTreatmentRecommendations, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportArchiveQuery"))
            {
                OpenArchiveList(false, true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportDentiGroup"))
            {
                OpenToolsExportDentiGroup();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportedInvoiceHistory"))
            {
                // Export Invoice history wizard
                OpenInvoicePayment(function, null, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportPatient"))
            {
                OpenToolsExportPatOpus();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExtendedPatientCategories"))
            {
                OpenPatientCategories();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExternalRemitanceResponse"))
            {
                OpenDentalRecord(false, ElderixJournalFunction.ExternalRemitanceResponse, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExternalService"))
            {
                OpenExternalService();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "GetReferal") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.GetReferal, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ImportPatient"))
            {
                OpenToolsImportPatOpus();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Invoicing"))
            {
                OpenInvoice(false);
                ElderixMinimizeToTaskBar();
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "MaterialRegister"))
            {
                OpenMaterials(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "NewDeviation"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.NewDeviation, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "NewRecallCards"))
            {
                OpenPrintRecallCards();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "OpenDeviation") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.OpenDeviation, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientLoyalty"))
            {
                OpenPatientLoyalty(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientMedicines"))
            {
                OpenPatientMedicines();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientStatistics"))
            {
                OpenPatientStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentExport"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentOverview"))
            {
                OpenPaymentSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentPlan"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentReminder"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChart"))
            {
                clsPerio perio = new clsPerio();
                // This starts a new perio chart with id 0. PerioChartSelected below passes false
                // and the given id instead.
                perio.StartPerio(true, 0, false, true, false, null);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChartNew"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PerioChartNew, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChartSelected") && ids.Count == 1)
            {
                clsPerio perio = new clsPerio();
                perio.StartPerio(false, ids[0], false, true, false, null);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedBookings"))
            {
                OpenPredefinedBookings();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedMacros"))
            {
                OpenPredefinedMacros();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedPreblock"))
            {
                OpenPredefinedPreblock();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedRecordTexts"))
            {
                OpenRecordText(false, true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Pricelist"))
            {
                OpenPriceList(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PersonalRecordsCollectedPrintout"))
            {
                try // open a printout window closes opus, therefore a try - catch.
                {
                    PrintPersonalDataActPrintOut();
                }
                catch { }

                // Any exception from the printout is discarded, and the window is minimized
                // regardless.
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Prescription"))
            {
                OpenPrescription();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrinterSettings"))
            {
                OpenPrinterSetup();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintPatientLetter"))
            {
                // ids[0] is read here without a count check, as in PrintReceiptOrInvoice,
                // PrintReceiptOrInvoiceDetailed and Xray. These functions need at least one id,
                // otherwise ArgumentOutOfRangeException is thrown.
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintPatientLetter, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoice"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoice, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoiceDetailed"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoiceDetailed, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReadFile"))
            {
                OpenAutoReaderReadFile(AutoReadEnum.AutoReaderReadFile);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReaderReports"))
            {
                OpenAutoReaderReports();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "RecallCardsHistory"))
            {
                OpenGetBatchBookings();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReceivedReferal"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.ReceivedReferal, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ResourceManager"))
            {
                OpenResources();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "RegistrationCard"))
            {
                OpenRegistrationCardActiveEmployee();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReferalsEpicrisesReport"))
            {
                OpenListEpikris();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SendEmail"))
            {
                // This needs an active customer for its ActorID. ShowDialog blocks until the mail
                // form is closed, and only then is the window minimized.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.AllDirections, ((OPUS.Data.Main.Actor)OpusGlobal.Instance().ActiveCustomer).ActorID);
                frmSendMail myfrmSendMail = new OPUS.UI.Main.frmSendMail(ref ds, "Patient", "Email", -1);
                myfrmSendMail.ShowDialog();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SendReferal"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.SendReferal, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SmsInformation"))
            {
                OpenSmsInformation();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SmsSettings"))
            {
                OpenSMSSetting(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SortPricelists"))
            {
                OpenSortPricelists();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "StatisticsForCancelledOrAbsentee"))
            {
                OpenWaitingListStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "TurnoverOverview"))
            {
                OpenTurnoverSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "UnpaidReceivable"))
            {
                OpenOutstandingSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "WorkingScheduler"))
            {
                OpenWorkingSchedulerThisProvider(true);
                return;
            }

            // Here the id goes to the last argument, not to the id slot that the other record
            // functions use.
            if (elderixBridge.IsFunctionFound(function, "Xray"))
            {
                // diagnose coding xray
                OpenDentalRecordElderix(false, ElderixJournalFunction.Xray, -1, Guid.Empty, ids[0]);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "XrayStart"))
            {
                OpenImagingSoftware();
                ElderixMinimizeToTaskBar();
                return;
            }

            // Command not recognized
            UserMessage.ShowInformation(string.Format(OPUS.UI.Main.Properties.Resources.ElderixBridge_CommandNotSupported, function));
            // Unknown commands end here, and so do commands whose id or guid count did not fit
            // their branch. The window is minimized only after the message is closed.
            ElderixMinimizeToTaskBar();
        }




        // waits for: V8RunCommand, which waits itself
        /// <summary>
        /// Executes the command from elderix.
        /// </summary>
        /// <param name="command">The command from elderix.</param>
        private void ElderixExecuteCommand(string command)
        {
            // The flag is set on the calling thread before marshalling, and the invoked call sets
            // it again on the UI thread.
            _v8Hybrid = true;

            // Invoke is synchronous. The sender's thread waits until the command has finished,
            // including any dialog it opens with ShowDialog.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate { ElderixExecuteCommand(command); });
                return;
            }

            V8RunCommand(command);
        }

    }
}
