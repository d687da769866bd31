/*
 * Handles a group of main-window menu commands and ties the window to several e-prescription and
 * e-archive services. Most menu handlers open no form of their own; they post an open-view message
 * to the GUI queue of the MessageBroker singleton, and some then refresh all open forms. The
 * e-prescription part has three paths: SFM portal activation for the active patient, Norwegian FM
 * start, close and polling, and the Finnish controller, whose events this window subscribes to for
 * login, registering unregistered prescriptions and e-archive sync. These share the controller
 * fields, the poller and the _openForskrivningsModul flag. That flag must be set before
 * EprescriptionOKToUse or CanContinuePolling runs, because it decides whether their user messages
 * appear.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing.Design;
using System.Reflection;
using System.Windows.Forms;

using Adox = ADOX;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using Rallavik.EPrescription.Finnish;
using Rallavik.KRR;

using OPUS.UI;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.DBTool;
using OPUS.UI.Scheduler;
using OPUS.UI.Dental;
using OPUS.UI.Pharmacy;
using OPUS.UI.DBManager;
using OPUS.UI.BusinessUserImport;
using OPUS.UI.AccountingReceivables;

using OPUS.Original;
using OPUS.Global;
using OPUS.General;

using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.Data.PatientSelection;
using OPUS.Data.UpdateSystem;

using OPUS.BusinessLogic.Database;
using OPUS.BusinessLogic.Exporter;
using OPUS.BusinessLogic.Housekeeping.Core;
using OPUS.BusinessLogic.Exporter.ERP;
using OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Finance.Core;
using Rallavik.BusinessLogic.Enums;
using OPUS.BusinessLogic.Reporter;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Facade;
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Constants;

using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.UpdateSystem;
using OPUS.DataAccessLayer.UpdateSystem;
using OPUS.BusinessLogic.Coordinators;
using OPUS.UI.Main.Helper;
using OPUS.BusinessLogic.EventArg;
using OPUS.Main.Helpers;
using System.Management;

using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.Main.TreatmentPeriod;
using Rallavik.SFM;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.AutoReader;
using OPUS.Main.Helpers.ActiveMessages;
using OPUS.UI.Main.Helper.AutoFetchOrders.FormUpdate;
using Opus.Main;
using OPUS.PayTerminals;
using OPUS.GalbemexLink;
using OpusArrivalRegister.Helpers;
using System.Data.SqlClient;
using OPUS.UI.Main.AppointmentReminder.Helpers;
using log4net;
using System.Linq;
using OPUS.BusinessLogic.Entities.EprescriptionFi;
using Rallavik.EPrescription.Finnish.EventArgs;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        private void mnuSkjemaTandbhdl22_Click(object sender, EventArgs e)
        {
            try
            {
                Norsk.SkrivNoTrygdSkjema22(0, true, false, "");
            }
            catch (Exception ex)
            {
                // ex.ToString() puts the exception type, message and stack trace into the error
                // text shown to the user.
                UserMessage.ShowError(this,ex.ToString());
            }
        }

        private void mnuGradientGUI_Click(object sender, EventArgs e)
        {
            try
            {
                GUISettings.Reset();
                OpusGlobal objGlobal = OpusGlobal.Instance();
                // The menu item's Checked state is stored as its string form ("True" or "False")
                // at the global setting place, keyed by the active computer's ID.
                new OpusSetting(false).SaveSetting(10000, (int)SettingPlace.Globally, objGlobal.ActiveComputer.ComputerID, SettingType.BusinessBase_UseGradientGUI, mnuGradientGUI.Checked.ToString());
                
                // If user changed setting, refresh main screen
                Refresh();
                // Refresh repaints at once and Invalidate queues another paint, so the whole main
                // window is redrawn with the new gradient setting.
                Invalidate();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuPatientCategoryStatistics_Click(object sender, EventArgs e)
        {
            // The view is not opened here; the message goes to the GUI queue, and whatever handles
            // OpenPatientCategoryStatisticsEventArgs opens it.
            MessageBroker.Instance().PostMessage(this, new OpenPatientCategoryStatisticsEventArgs(), MessageQueues.GUI);
        }

        private void mnuPrintoutTextsPerBusiness_Click(object sender, EventArgs e)
        {
            try
            {
                // The texts form is requested for the active business's BLID and may come back
                // null, in which case nothing is opened.
                System.Windows.Forms.Form form = ClassicServiceObject.GetReportTextsForm(OpusGlobal.Instance().ActiveBusinessHandler.Data.BLID);
                if (form != null)
                    OpenForm(form, false, false, true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuBookingModelList_Click(object sender, EventArgs e)
        {
            // Posts the same event type as the preblock list, told apart only by
            // ModelListType.BookingModel; all open forms are refreshed after posting.
            MessageBroker.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.BookingModel), MessageQueues.GUI);
            RefreshAllForms();
        }

        private void mnuPreblockModelList_Click(object sender, EventArgs e)
        {
            OpenPredefinedPreblock();
        }
        
        private void OpenPredefinedPreblock()
        {
            // Same message as the booking model list, but with ModelListType.PredefinedPreblock,
            // followed by the same refresh of all forms.
            MessageBroker.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.PredefinedPreblock), MessageQueues.GUI);
            RefreshAllForms();
        }

        private void mnuDeviationStatistics_Click(object sender, EventArgs e)
        {
            OpenDeviationStatistics();
        }

        private void OpenDeviationStatistics()
        {
            MessageBroker.Instance().PostMessage(this, new OpenDeviationStatisticsEventArgs(), MessageQueues.GUI);
        }

        private void mnuBookingCategory_Click(object sender, EventArgs e)
        {
            try
            {
                // Open Booking Category dialog
                BookingCategoryUI categoryUI = new BookingCategoryUI(ObjUIScheduler);
                // The scheduler appointments are refreshed only after DisplayDialog returns, so
                // colour changes made in the dialog show in the schedule; errors go to
                // HandleError.
                categoryUI.DisplayDialog();

                // Refresh booking category colors
                ObjUIScheduler.RefreshAppointments(null);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void userPKILoginListToolStripMenuItem_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenUserPKILoginListEventArgs(), MessageQueues.GUI);
        }

        //******************************************* ePrescription ***********************************************

        private void mnuEreceptNorwayStopPatient_Click(object sender, EventArgs e)
        {
            // Stopping the patient runs the full close path: FM session, Norwegian poller and
            // Finnish controller.
            EprescriptionClose();
        }

        private void CloseFM(object sender, EventArgs e)
        {
            // Event-handler form of the same close path, so an external close request tears down
            // the same state as the menu command.
            EprescriptionClose();
        }

        public void SFMActivate()
        {
            SFMLogin();
        }

        /// <summary>
        /// Order matters: old patient data is reset before any early return, so a later failure
        /// never leaves the previous patient's ticket in use. The method then returns when SFM is
        /// inactive, hides the viewer for non-patients or, with hidePortal set, for patients with
        /// no SFM GUID, and warns about missing access only when the portal is visible. Only a
        /// non-empty response and a non-empty ticket lead to storing the ticket for this actor and
        /// refreshing SFM.
        /// </summary>
        public void SFMActivatePatient(bool hidePortal)
        {
            // Ensure no old patient-data is used
            _sfmController.ResetPatientData();

            if (!_sfmController.IsActive())
                return;

            // Load active customer (public method)
            Customer acustomer = _objGlobal.ActiveCustomer;

            if(acustomer.ActorType != ActorType.Patient)
            {
                _sfmViewerController.HideViewer();
                return;
            }

            // Handle SFM
            DataRow drSfmData = _sfmController.GetActorSfmData(acustomer.ActorID);
            string sGUID = _sfmController.GetSfmGUID(drSfmData);

            // If patient has no GUID / no SFM-data, and portal should be hidden:
            if (hidePortal && String.IsNullOrEmpty(sGUID))
            {
                // No need to continue the process; no access to SFM
                _sfmViewerController.HideViewer();
                return;
            }

            if (!_sfmController.HasAccessToPatientData)
            {
                // If PortalWindow is visible --> not authorized use okay, but should not be shown as a popup
                if (!hidePortal)
                    UserMessage.ShowWarning(_sfmController.WarningNotAuthorizedToAccessPatientData);

                return;
            }

            // Joined with single spaces: customer number, displayed name, displayed personal
            // number and business name, for example 1234, a name, a personal number and the
            // business name in that order.
            string userNumer = acustomer.CustomerNumber.ToString() + " " + acustomer.DisplayedName + " " + acustomer.DisplayedPersonalNo + " " + _sfmController.BusinessName;

            // Prepare would-be payload/json
            string dataPayload = _sfmViewerController.GetOpenPortalJson(Convert.ToString(acustomer.drActor["ActorGUID"]), OPUS.BusinessLogic.Enums.SFMPortal.Prescription, userNumer, hidePortal);
            // The open-portal JSON for the Prescription portal carries the actor's ActorGUID
            // column and the hidePortal flag; an empty reply ends the method without an audit
            // record.
            string sResponse = _sfmViewerController.TrySend(dataPayload);

            // Handle empty response
            if (String.IsNullOrEmpty(sResponse))
                return;

            // Journal about opening/updating SFM
            if (!hidePortal)
                SFMAuditAddRecord(AuditEvent.Patient_SFMOpen, "");

            // Parse payload
            string sTicket = _sfmController.GetPatientTicket(sResponse);

            // Handle empty ticketID
            if (String.IsNullOrEmpty(sTicket))
                return;

            // Handle response & Update-settings
            _sfmController.SetPatientTicket(sTicket, acustomer.ActorID);
            // The ticket is stored for this ActorID before SFMRefresh runs, so the refresh sees
            // the new ticket.
            SFMRefresh();
        }

        private void EprescriptionClose()
        {
            // The null check comes first because EprescriptionOKToUse calls into
            // _ePrescriptionController; silent mode keeps this close path from showing messages.
            if ((_ePrescriptionController != null) && (EprescriptionOKToUse(true)))
            {
                // Close FM if Norwegian eRecept-service is running
                if (OpusGlobal.Instance().IsEprescriptionNorwayServiceRunning())
                {
                    ExternalServiceUser user;
                    // The user returned by CloseFM is not used; FMPatientId is reset to 0 once FM
                    // is closed.
                    _ePrescriptionController.CloseFM(out user);
                    OpusGlobal.Instance().FMPatientId = 0;
                }
            }

            // Cancel background task
            if (_pollerController != null)
            {
                // The poller is stopped and its field set to null, so the null checks in this file
                // then treat it as absent.
                _pollerController.StopPolling();
                _pollerController = null;             
            }
            if(_finnishEPrescriptionController != null)
            {
                // Close is called, but the reference is kept, so OpenServiceEventFinland still
                // finds a controller and decides by its window and login state.
                _finnishEPrescriptionController.Close();
            }
        }



        private void mnuEreceptNorwayStartPatient_Click(object sender, EventArgs e)
        {
            // The two builds are checked one after the other; a build that is neither Norwegian
            // nor Finnish makes this menu do nothing.
            if (OpusGlobal.Instance().App.Build == OpusBuild.DnD_Norwegian)
            {
                StartEPrescriptionNorway();
            }
            if (OpusGlobal.Instance().App.Build == OpusBuild.DnD_Finnish)
            {
                OpenServiceEventFinland();
            }
        }

        private void OpenServiceEventFinland()
        {
            // With no controller, or a controller that is not logged in, the user is sent to
            // login. If the prescription window is already open, it is only activated. When the
            // controller is logged in, a patient must be selected before the browser is shown and
            // the patient is opened.
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.HasOpenedWindow)
                {
                    _finnishEPrescriptionController.ActivatePrescriptionWindow();
                }
                else if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    Customer activeCustomer = _objGlobal.ActiveCustomer;
                    // A null active customer or a non-patient actor stops here with an information
                    // message, before the browser is shown.
                    if (activeCustomer == null || activeCustomer.ActorType != ActorType.Patient)
                    {
                        UserMessage.ShowInformation(this, Properties.Resources.EPrescription_Fi_NoPatientSelected);
                        return;
                    }

                    _finnishEPrescriptionController.ShowBrowser();
                    // The browser is shown before the patient is opened, and the selection info is
                    // built from the active customer.
                    var patientSelection = CreatePatientSelectionInfo(activeCustomer);
                    _finnishEPrescriptionController.OpenPatient(patientSelection);
                }
                else
                {
                    LoginToEPrescriptionFinland();
                }
            }
            else
            {
                LoginToEPrescriptionFinland();
            }
        }

        private void InitializeEPrescriptionController()
        {
            // Event handlers are added with +=, so each call adds another subscription. The two
            // e-archive worker delegates are assigned, so a later call replaces them.
            _finnishEPrescriptionController = FinnishEPrescriptionController.Instance();
            _finnishEPrescriptionController.UnregisteredFound += UnregisteredPrescriptionFound;
            _finnishEPrescriptionController.StartLoginFromOpus += StartLoginFromOpus;
            _finnishEPrescriptionController.ActivatePreviousRequested += ActivateMainWindow;
            _finnishEPrescriptionController.SyncEArchive_DoWork = new DoWorkEventHandler(BackgroundTask_SyncEArchiveFromPrescriptionController);
            _finnishEPrescriptionController.SyncEArchive_RunWorkerCompleted = new RunWorkerCompletedEventHandler(BackgroundTask_SyncEArchive_RunWorkerCompleted);
            _finnishEPrescriptionController.IsServiceEventEmpty += EPrescriptionFi_IsServiceEventEmpty;
            _finnishEPrescriptionController.GetTodaysServiceEvent += EPrescriptionFi_GetTodaysServiceEvent;
            _finnishEPrescriptionController.ClearSessionErrorMessageInfo();
        }

        private void StartLoginFromOpus(object sender, EventArgs e)
        {
            // A login started by the controller goes through the same question to the user, with
            // an empty string argument.
            AskLoginQuestionToEPrescriptionFinland("");
        }

        private void EPrescriptionFi_IsServiceEventEmpty(object sender, ServiceEventEventArgs e)
        {
            // A new EPrescriptionFiController is created on each call, and the answer is written
            // back into the event args for the caller to read.
            var controller = new EPrescriptionFiController();
            e.IsEmpty = controller.IsServiceEventEmpty(e.ServiceEventOid);
        }

        private void EPrescriptionFi_GetTodaysServiceEvent(object sender, ServiceEventEventArgs e)
        {
            var controller = new EPrescriptionFiController();

            // Looks up service events for the active customer on today's date (DateTime.Now.Date).
            // With no row, IsFound is false; otherwise the first column of the first row is taken
            // as the service event OID.
            var data = controller.GetExistingServiceEventsForPatientAndDate(_objGlobal.ActiveCustomer.ActorID, DateTime.Now.Date);
            if (data.Tables[0].Rows.Count == 0)
            {
                e.IsFound = false;
                return;
            }
            e.IsFound = true;
            e.ServiceEventOid = (string)data.Tables[0].Rows[0][0];
        }

        private void BackgroundTask_SyncEArchive_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Runs after either sync worker finishes: the controller's worker reference is cleared
            // and the main form, disabled during change-patient sync, is enabled again.
            _finnishEPrescriptionController.ClearEArchiveSyncWorker();
            Enabled = true;
        }

        private void BackgroundTask_SyncEArchiveFromPrescriptionController(object sender, DoWorkEventArgs e)
        {
            // The argument selects the job: 1 means sync on opening a patient, and any other value
            // means sync on changing patient.
            int task = (int)e.Argument;
            e.Result = new EArchiveWorkResult();

            if (task == 1)
            {
                // In the open-patient case e.Result stays an EArchiveWorkResult; in the
                // change-patient case it is replaced below by a bool, so the completed handler
                // gets a different type for each task.
                SyncEArchiveAtOpenPatient(sender, e);
                return;
            }

            SyncEArchiveAtChangePatient(sender, e);
            var abortSync = false;
            var result = (EArchiveWorkResult)e.Result;

            // Worked outcomes: DoNotChangeActorOrView gives abort = true. A result that is present
            // but false asks the user; Yes resets the e-archive session parameters and gives
            // false, and No gives true. Every other case gives false.
            if (result.DoNotChangeActorOrView)
            {
                abortSync = true;
            }
            else if (result.HasResult && !result.Result)
            {
                if (UserMessage.ShowQuestion("The latest sync with e-archive had errors. Do you want to close the eRA window anyway?") == DialogResult.Yes)
                {
                    OPUS.UI.Main.EArchiveFunctions.Instance().ResetSessionParameters();
                }
                else
                {
                    abortSync = true;
                }
            }

            // A true result tells the caller to abort the patient change or view change.
            e.Result = abortSync;
        }

        private void BackgroundTask_SyncEArchive_DoWork(object sender, DoWorkEventArgs e)
        {
            // Same dispatch as the controller's worker, but e.Result is left as the
            // EArchiveWorkResult in both cases instead of being turned into an abort flag.
            int task = (int)e.Argument;
            e.Result = new EArchiveWorkResult();

            if (task == 1)
            {
                SyncEArchiveAtOpenPatient(sender, e);
                return;
            }

            SyncEArchiveAtChangePatient(sender, e);
        }

        private void SyncEArchiveAtOpenPatient(object sender, DoWorkEventArgs e)
        {
            OPUS.UI.Dental.EArchiveFunctions eraDental = OPUS.UI.Dental.EArchiveFunctions.Instance();
            OPUS.UI.Main.EArchiveFunctions eraMain = OPUS.UI.Main.EArchiveFunctions.Instance();

            // The health scheme is synced first, and the journal only if that result says it is OK
            // to continue; this form receives progress.
            eraDental.BackgroundTask_SyncEArchive_HealthScheme(sender, e, this);
            if (((EArchiveWorkResult)e.Result).OkToContinueSync())
            {
                eraMain.BackgroundTask_SyncEArchive_Journal(sender, e, this);
            }
        }

        private void SyncEArchiveAtChangePatient(object sender, DoWorkEventArgs e)
        {
            // When called from a worker thread, the call is run again on the UI thread through
            // Invoke, which blocks the worker until the sync there is done.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate ()
                {
                    SyncEArchiveAtChangePatient(sender, e);
                });
                return;
            }

            // The main form is disabled during the sync and enabled again at the end of this
            // method.
            Enabled = false;

            using (frmSynchronousStatusInfo statusInfo = new frmSynchronousStatusInfo(2))
            {
                statusInfo.Show();
                // DoEvents lets the status window paint before the sync work runs on the UI
                // thread. The same OkToContinueSync gate as the open-patient path is used, but
                // progress goes to the status window.
                Application.DoEvents();
                OPUS.UI.Dental.EArchiveFunctions eraDental = OPUS.UI.Dental.EArchiveFunctions.Instance();
                OPUS.UI.Main.EArchiveFunctions eraMain = OPUS.UI.Main.EArchiveFunctions.Instance();

                eraDental.BackgroundTask_SyncEArchive_HealthScheme(sender, e, statusInfo);
                if(((EArchiveWorkResult)e.Result).OkToContinueSync())
                {
                    eraMain.BackgroundTask_SyncEArchive_Journal(sender, e, statusInfo);
                }

                // The status window is closed before the using block disposes it.
                statusInfo.Close();
            }
            Enabled = true;
        }

        private void ActivateMainWindow(object sender, EventArgs e)
        {
            // Brings the main window to the front, activates it and gives it focus, in answer to
            // the controller's ActivatePreviousRequested event.
            BringToFront();
            Activate();
            Focus();
        }

        private void UnregisteredPrescriptionFound(object sender, Rallavik.EPrescription.Finnish.SentPrescriptionEventArgs e)
        {
            // The sent prescription is adapted, and the employee license and patient actor are
            // resolved; a patient ID of -1 means no patient was matched.
            var prescription = SentPrescriptionAdapter.GetSentPrescription(e.Sent);
            int employeeLicenseId = GetEmployeeLicenseId(prescription);
            int patientActorId = GetPatientActorId(prescription);
            
            if (patientActorId > -1)
            {
                // The journal and prescription rows are written before the controller is told the
                // prescription is registered.
                RegisterPrescription(prescription, patientActorId, employeeLicenseId);
                _finnishEPrescriptionController.OnPrescriptionRegistered(e.Sent);
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == patientActorId)
                {
                    // The records view is refreshed only when the matched patient is the one
                    // currently active.
                    pollerController_RecordsAdded(sender, e);

                }
            }
            else
            {
                // Patient not found
                _finnishEPrescriptionController.OnPrescriptionRegistered(e.Sent);
                // An unmatched prescription is also reported as registered to the controller, and
                // only an error with its IDs and journal text is logged.
                _logger.Error("Found prescription from eRA that could not be matched to a patient. Prescription Id: "
                    + prescription.PrescriptionId + ", Patient Id: " + prescription.PatientIdentification + ", Description: " + prescription.JournalText());
            }
        }

        private int GetEmployeeLicenseId(SentPrescription prescription)
        {
            // The license ID comes from the active employee.
            return _objGlobal.ActiveEmployee.ELID;
        }

        private int GetPatientActorId(SentPrescription prescription)
        {
            int id;
            // Worked cases: PatientPmsId "4711" gives 4711. A non-numeric or blank PatientPmsId
            // with a blank PatientIdentification gives -1. Otherwise the patient is looked up by
            // displayed personal number.
            if (!string.IsNullOrWhiteSpace(prescription.PatientPmsId) && int.TryParse(prescription.PatientPmsId, out id))
            {
                return id;
            }
            else if (string.IsNullOrWhiteSpace(prescription.PatientIdentification))
            {
                return -1;
            }

            PatientFetcherBase fetcher = new PatientFetcherBase();
            return fetcher.GetPatientActorIdForDisplayedPersonalNo(prescription.PatientIdentification);
        }

        private void RegisterPrescription(SentPrescription sentPrescription, int patientActorId, int employeeLicenseId)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // New journal record for the matched patient, active employee license and active
            // business, with fixed code values and status "U".
            DataRecord drRecord = new DataRecord()
            {
                CustomerID = patientActorId,
                EmployeeLicenseID = employeeLicenseId,
                BusinessLicenseID = opusGlobal.ActiveBusiness.BLID,
                Code = 22200,
                CodeX = 1,
                RecordText = sentPrescription.JournalText(),
                Status = "U",
            };

            // TreatmentDate is set only when the prescription was created on another day; for
            // today it keeps the record's default.
            if (sentPrescription.CreationDate.Date != DateTime.Today)
            {
                drRecord.TreatmentDate = sentPrescription.CreationDate;
            }

            var uiDental = new UIDental();
            DataSet dsDataRecord = uiDental.InsertRecord(drRecord);
            // The journal row is inserted first, because its Id is needed either to delete it or
            // to link the prescription to it.
            int journalId = (int)dsDataRecord.Tables[0].Rows[0]["Id"];

            // If this prescription version is already stored, the journal row just inserted is
            // deleted, so the same entry is not shown twice.
            if (EPrescriptionFi.HasPrescriptionForVersionId(sentPrescription.PrescriptionVersionId) == true)
            {
                // No need to show the same record twice
                JournalController jController = new JournalController();
                jController.DeleteJournalRow(journalId);
            }
            else
            {
                // Insert into Opus Prescription table
                EPrescriptionFi.InsertIntoEPrescriptionFi(sentPrescription, journalId);
                // The new prescription is linked to the journal row, and older versions of the
                // same prescription are hidden in the journal.
                EPrescriptionFi.SetOldVersionsAsHiddenInJournal(sentPrescription, journalId);
            }
        }


        public void CheckIfPatientCanBeSaved(object sender, CheckIfPatientCanBeSavedEventArgs e)
        {
            // Saving the patient is blocked while the patient is open in eRA. Otherwise the event
            // args are left unchanged, so other subscribers decide.
            if ((_finnishEPrescriptionController != null) && _finnishEPrescriptionController.IsPatientOpened)
            {
                e.OkToSave = false;
                e.ErrorText = Properties.Resources.EPrescription_Fi_CannotSavePatientWhenOpenInEra;
            }
        }

        /// <summary>
        /// Check if license and access is valid in the context
        /// </summary>
        /// <param name="showUserMessage">Set to false to override user messages</param>
        private bool ActiveEmployeeHasAccessToWriteEPrescriptionFinland(bool showUserMessage = true)
        {
            bool isAccessToPatientFull = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer();
            bool isAccessToListOnly = false;
            bool isAccessToSelf = false;

            bool isAccessValid;

            // When the employee is connected to the active customer, access is valid only if
            // list-only or self access holds. Otherwise only self access counts, and the message
            // is shown only when list-only access is set.
            if (isAccessToPatientFull)
            {
                isAccessValid = isAccessToListOnly || isAccessToSelf;

                if (!isAccessValid)
                {
                    if (showUserMessage)
                    {
                        UserMessage.ShowInformation(Properties.Resources.EPrescription_Fi_EmployeeHasNoAccessToEPrescription);
                    }
                    return false;
                }
            }
            else
            {
                isAccessValid = isAccessToSelf;

                if (!isAccessValid && isAccessToListOnly)
                {
                    if (showUserMessage)
                    {
                        UserMessage.ShowInformation(Properties.Resources.strEprescriptionNotConnectedToActiveEmployeeOnlyOwnAccess);
                    }
                    return false;
                }
            }

            return isAccessValid;
        }


        private void StartEPrescriptionNorway()
        {
            // The flag is set before the check so that EprescriptionOKToUse, called non-silently,
            // shows its reasons to the user.
            _openForskrivningsModul = true;
            if (EprescriptionOKToUse(false))
            {
                EprescriptionNorwayStartPolling();
            }
        }

        /// <summary>
        /// Three conditions in order: the user is an FM user, the FM API is available, and the
        /// active user has a non-zero Employee_ID. Messages appear only when not silent and
        /// _openForskrivningsModul is set; callers must make sure _ePrescriptionController is not
        /// null.
        /// </summary>
        private bool EprescriptionOKToUse(bool silent = false)
        {
            if (!_objGlobal.ActiveUser.IsFMUser)
            {
                return false;
            }

            if (!_ePrescriptionController.IsFMApiAvailable())
            {
                // No point in showing this message at start-up
                if (!silent && _openForskrivningsModul)
                {
                    OPUS.UI.General.UserMessage.ShowInformation(Properties.Resources.str_Epres_FMAPI_NotIntsalled_Message);
                }
                return false;
            }

            // FMApi needs all these if we are to function as an external user.
            if (OpusGlobal.Instance().ActiveUser.Employee_ID == 0)
            {
                // No point in showing this message at start-up
                if (!silent && _openForskrivningsModul)
                {
                    OPUS.UI.General.UserMessage.ShowInformation(Properties.Resources.str_Epres_NoEmployee_Message);
                }
                return false;
            }
            return true;
        }

        public void EprescriptionNorwayUpdateUserInfo(object sender, OPUS.Global.OpusUserEventArgs ePrescriptionUserInfo)
        {
            try
            {
                //This should be ok even if we do not have FMAPI installed - if we do not it will be ignored!
                if (_ePrescriptionController.IsFMApiAvailable())
                {
                    if (ePrescriptionUserInfo.UserID > 0)
                    {
                        DataSet drEmployee = null;
                        DataSet dsUser = OpusGlobal.Instance().MainWebService.GetUserById(ePrescriptionUserInfo.UserID);
                        bool ePrescriptionPrescriber = OPUS.General.OpusConvertDBNull.NullToBool(dsUser.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                        bool ePrescriptionAssistant = OPUS.General.OpusConvertDBNull.NullToBool(dsUser.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                        string ePrescriptionFullName = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["User"].Rows[0]["FullName"]);
                        // The external login comes from the first row of the ExternalUser table
                        // and the prescriber and assistant flags from the User table. Without both
                        // a username and a password, nothing is written.
                        string ePrescriptionUsername = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["ExternalUser"].Rows[0]["Username"]);
                        string ePrescriptionPassword = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["ExternalUser"].Rows[0]["Password"]);

                        EPrescriptionNorwayFMHelper eprescriptionNorwayFMHelper = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper();
                        FMOrganization organizationDetails = eprescriptionNorwayFMHelper.GetFMOrganizationActiveUser();
                        Response response = new Response();

                        //Needs both username password as well as Prescriber / Assistant informed
                        if (!string.IsNullOrWhiteSpace(ePrescriptionUsername) && !string.IsNullOrWhiteSpace(ePrescriptionPassword))
                        {
                            // The prescriber path takes priority: a user with both flags and a
                            // positive EmployeeID is written as prescriber. A prescriber with
                            // EmployeeID 0 falls through to the assistant check, which needs a
                            // non-blank full name.
                            if (ePrescriptionPrescriber && ePrescriptionUserInfo.EmployeeID > 0)
                            {
                                drEmployee = OpusGlobal.Instance().MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.DefaultData, ePrescriptionUserInfo.EmployeeID);
                                // Employee data that is missing or fails validation ends the
                                // method without writing anything.
                                if (drEmployee != null && ValidateEmployeeInformationForEPrescription(drEmployee, true))
                                {
                                    response = _ePrescriptionController.WriteUserInfo(drEmployee.Tables[0].Rows[0], ePrescriptionUsername, ePrescriptionPassword, ePrescriptionPrescriber, ePrescriptionFullName, organizationDetails.HerId);
                                }
                                else
                                {
                                    return;
                                }
                            }
                            else if (ePrescriptionAssistant && !string.IsNullOrWhiteSpace(ePrescriptionFullName))
                            {
                                // An assistant is written with no employee row, but with the same
                                // external login, full name and the organization's HerId.
                                response = _ePrescriptionController.WriteUserInfo(null, ePrescriptionUsername, ePrescriptionPassword, ePrescriptionPrescriber, ePrescriptionFullName, organizationDetails.HerId);
                            }
                            else
                            {
                                return;
                            }

                            //Handle the result if not OK
                            if (response.ReturnCode != EprescriptionErrorCode.Successful)
                            {
                                // Only an unsuccessful return code is passed on, together with the
                                // username.
                                HandleEPrescriptionResponse(response, ePrescriptionUsername);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public void EprescriptionNorwayStartPollingNotOpenFM(object sender, System.EventArgs e)
        {
            // Returns early unless FM use is on and the Norwegian service is running.
            if (!OPUS.BusinessLogic.Const.General.UseFM)
            {
                return;
            }

            if (!OpusGlobal.Instance().IsEprescriptionNorwayServiceRunning())
            {
                return;
            }

            // The flag is cleared so the checks that follow stay quiet. Any running poller is
            // stopped before polling is started again, so two pollers never run at once from this
            // path.
            _openForskrivningsModul = false;
            if ((_pollerController != null) && (_pollerController.IsPolling))
            {
                _pollerController.StopPolling();
            }
            if (EprescriptionOKToUse(false))
            {
                EprescriptionNorwayStartPolling();
            }
        }

        private bool CanContinuePolling()
        {
            Customer customer = OpusGlobal.Instance().ActiveCustomer;

            // No patient (ActorID 0) or a non-patient actor stops polling. The message appears
            // only when the user asked to open FM.
            if ((customer.ActorID == 0) || (customer.ActorType != ActorType.Patient))
            {
                if (_openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Properties.Resources.str_Epres_NoPatient_Message);
                }
                return false;
            }
            else if (customer.ActorType == ActorType.Patient)
            {
                if (String.IsNullOrWhiteSpace(customer.FirstName) || String.IsNullOrWhiteSpace(customer.LastName))
                {
                    if (_openForskrivningsModul)
                    {
                        UserMessage.ShowWarning(Properties.Resources.EPrescription_PatientInformationMissing);
                    }
                    return false;
                }
                else if (customer.BirthDate == DateTime.MinValue || string.IsNullOrWhiteSpace(customer.PersonalNo))
                {
                    if (customer.Sex == 0 || String.IsNullOrWhiteSpace(customer.Address1) || String.IsNullOrWhiteSpace(customer.PostalCode))
                    {
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowWarning(Properties.Resources.EPrescription_PatientInformationMissing);
                        }
                        return false;
                    }
                }
            }
            return true;
        }
    }
}
