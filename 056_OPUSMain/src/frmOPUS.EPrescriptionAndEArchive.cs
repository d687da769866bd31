/*
 * Connects the main window to the Norwegian and Finnish e-prescription services, the SFM patient
 * portal, e-archive syncing and several menu commands that open lists, statistics and forms. Most
 * menu handlers post an open-view message to the Main queue of MessageBroker; the rest open
 * dialogs or forms directly. The Finnish controller is wired up once in
 * InitializeEPrescriptionController, after which it calls back into this form to look up service
 * events, register prescriptions it finds and run e-archive syncs on a background worker. The
 * Norwegian path checks the user and patient with EprescriptionOKToUse and CanContinuePolling
 * before polling starts, and EprescriptionClose shuts down the FM session, the poller and the
 * Finnish controller together.
 */
#region

using System;
using System.ComponentModel;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Entities.EprescriptionFi;
using Rallavik.EPrescription.Finnish;
using SentPrescription = OPUS.BusinessLogic.Entities.EprescriptionFi.SentPrescription;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.Global.Properties;
using OPUS.Main.Properties;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Helper;
using OPUS.UI.Scheduler;
using Customer = OPUS.Data.Main.Customer;
using Resources = OPUS.Main.Properties.Resources;

#endregion

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        #region Program specific events




        private void mnuPatientCategoryStatistics_Click(object sender, EventArgs e)
        {
            // Only posts a request to the Main queue; the view itself is opened by whichever
            // subscriber handles OpenPatientCategoryStatisticsEventArgs.
            MessageBroker.Instance().PostMessage(
                    this, new OpenPatientCategoryStatisticsEventArgs(), MessageQueues.Main);
        }


        private void mnuBookingModelList_Click(object sender, EventArgs e)
        {
            // Posts the open request for the booking model list, then refreshes every open form,
            // as OpenPredefinedPreblock does for preblock models.
            MessageBroker.Instance().PostMessage(
                    this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.BookingModel), MessageQueues.Main);
            RefreshAllForms();
        }


        private void mnuDeviationStatistics_Click(object sender, EventArgs e)
        {
            OpenDeviationStatistics();
        }

        /// <summary>
        /// Shared by the menu handler so the deviation statistics view is opened through a single
        /// Main-queue message.
        /// </summary>
        private void OpenDeviationStatistics()
        {
            MessageBroker.Instance().PostMessage(
                    this, new OpenDeviationStatisticsEventArgs(), MessageQueues.Main);
        }


        private void userPKILoginListToolStripMenuItem_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(
                    this, new OpenUserPKILoginListEventArgs(), MessageQueues.Main);
        }
        private void mnuEreceptNorwayStopPatient_Click(object sender, EventArgs e)
        {
            EprescriptionClose();
        }

        private void CloseFM(object sender, EventArgs e)
        {
            EprescriptionClose();
        }



        /// <summary>
        /// Used both by the stop-patient menu item and by the CloseFM callback. Each of its three
        /// steps is checked on its own, so the poller and the Finnish controller are closed even
        /// when the FM session is not.
        /// </summary>
        private void EprescriptionClose()
        {
            // The null check must come first: EprescriptionOKToUse calls _ePrescriptionController
            // without checking it, and && stops before that call when the controller is null.
            // Passing true keeps the check from showing any message while closing.
            if (_ePrescriptionController != null &&
                EprescriptionOKToUse(true) &&
                OpusGlobal.Instance().IsEprescriptionNorwayServiceRunning())
            {
                ExternalServiceUser eserverLogonResult;
                _ePrescriptionController.CloseFM(out eserverLogonResult);

                // Clears the global FM patient id after the FM session is closed, so zero means no
                // patient is open in FM.
                OpusGlobal.Instance().FMPatientId = 0;
            }

            if (_pollerController != null)
            {
                _pollerController.StopPolling();
                // Drops the poller after stopping it so a later start creates a new one, and so
                // this block is skipped on a second close.
                _pollerController = null;
            }

            if (_finnishEPrescriptionController != null)
            {
                _finnishEPrescriptionController.Close();
            }
        }




        /// <summary>
        /// Raised by the Finnish controller when it needs a login started from this program; it
        /// forwards to the login question.
        /// </summary>
        private void StartLoginFromOpus(object sender, EventArgs e)
        {
            AskLoginQuestionToEPrescriptionFinland("");
        }

        private void EPrescriptionFi_IsServiceEventEmpty(object sender, ServiceEventEventArgs e)
        {
            // A new controller is created for each event, so nothing is cached between calls.
            OPUS.BusinessLogic.Controllers.EPrescriptionFiController controller = new OPUS.BusinessLogic.Controllers.EPrescriptionFiController();
            e.IsEmpty = controller.IsServiceEventEmpty(e.ServiceEventOid);
        }

        private void EPrescriptionFi_GetTodaysServiceEvent(object sender, ServiceEventEventArgs e)
        {
            OPUS.BusinessLogic.Controllers.EPrescriptionFiController controller = new OPUS.BusinessLogic.Controllers.EPrescriptionFiController();

            // Uses the local clock's date, so "today" follows the workstation's time zone.
            DateTime today = DateTime.Now.Date;
            var ds = controller.GetExistingServiceEventsForPatientAndDate(_objGlobal.ActiveCustomer.ActorID, today);
            // No rows means the active patient has no service event on that date; IsFound is set
            // to false and ServiceEventOid is left as it was.
            if (ds.Tables[0].Rows.Count == 0)
            {
                e.IsFound = false;
                return;
            }

            e.IsFound = true;
            // Takes the first column of the first row as the service event id; when several events
            // exist for the date, only the first one returned is used.
            e.ServiceEventOid = (string)ds.Tables[0].Rows[0][0];
        }

        /// <summary>
        /// Runs after the e-archive background worker ends. It releases the worker in the
        /// controller and re-enables the form, which SyncEArchiveAtChangePatient disabled during
        /// the sync.
        /// </summary>
        private void BackgroundTask_SyncEArchive_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            _finnishEPrescriptionController.ClearEArchiveSyncWorker();
            Enabled = true;
        }





        /// <summary>
        /// Raised when the Finnish controller asks to return to the previous window; it raises,
        /// activates and focuses this form in turn.
        /// </summary>
        private void ActivateMainWindow(object sender, EventArgs e)
        {
            BringToFront();
            Activate();
            Focus();
        }


        /// <summary>
        /// The prescription is not read; the license id always comes from the active employee.
        /// </summary>
        private int GetEmployeeLicenseId(SentPrescription prescription)
        {
            return _objGlobal.ActiveEmployee.ELID;
        }

        /// <summary>
        /// Resolves the patient in three steps. A numeric PatientPmsId is used as the actor id
        /// directly, so "1234" returns 1234. A non-numeric or blank id falls through to a lookup by
        /// PatientIdentification. When that is blank too, -1 is returned, which
        /// UnregisteredPrescriptionFound treats as no match.
        /// </summary>
        private int GetPatientActorId(SentPrescription prescription)
        {
            int patientActorId;
            if (!string.IsNullOrWhiteSpace(prescription.PatientPmsId) && int.TryParse(prescription.PatientPmsId, out patientActorId))
            {
                return patientActorId;
            }

            if (string.IsNullOrWhiteSpace(prescription.PatientIdentification))
            {
                return -1;
            }

            PatientFetcherBase patientFetcher = new PatientFetcherBase();
            // Whatever the lookup returns is passed on unchanged, including any value it uses for
            // not found.
            int customerID = patientFetcher.GetPatientActorIdForDisplayedPersonalNo(prescription.PatientIdentification);
            return customerID;
        }


        /// <summary>
        /// Handler for the save check. It can only veto: while the Finnish controller has a patient
        /// open, it sets OkToSave to false with an error text; otherwise it leaves the event args
        /// as the sender set them.
        /// </summary>
        public void CheckIfPatientCanBeSaved(object sender, CheckIfPatientCanBeSavedEventArgs e)
        {
            if (_finnishEPrescriptionController != null && _finnishEPrescriptionController.IsPatientOpened)
            {
                e.OkToSave = false;
                e.ErrorText = Resources.EPrescription_Fi_CannotSavePatientWhenOpenInEra;
            } 
        }

        /// <summary>
        /// The result depends on whether the active employee is connected to the active customer.
        /// When connected, it shows the no-access message and returns false unless one of the
        /// access flags is set. When not connected, only own-employee access counts, and the
        /// own-access-only message is shown when just access to other employees is set.
        /// showUserMessage controls only whether messages appear, never the result.
        /// </summary>
        private bool ActiveEmployeeHasAccessToWriteEPrescriptionFinland(bool showUserMessage = true)
        {
            bool activeEmployeeConnectedToActiveCustomer = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer();

            bool hasAccess = false;
            bool hasAccessToOtherEmployees = false;
            bool hasAccessToOwnEmployee = false;
            if (activeEmployeeConnectedToActiveCustomer)
            {
                hasAccess = hasAccessToOwnEmployee || hasAccessToOtherEmployees;

                if (!hasAccess)
                {
                    if (showUserMessage)
                    {
                        UserMessage.ShowInformation(Resources.EPrescription_Fi_EmployeeHasNoAccessToEPrescription);
                    }

                    return false;
                }
            }
            else // Active employee is not connected to active customer
            {
                hasAccess = hasAccessToOwnEmployee;

                if (!hasAccess && hasAccessToOtherEmployees)
                {
                    if (showUserMessage)
                    {
                        UserMessage.ShowInformation(Resources.strEprescriptionNotConnectedToActiveEmployeeOnlyOwnAccess);
                    }

                    return false;
                }
            }

            return hasAccess;
        }


        /// <summary>
        /// Checks are made in order: FM user, FM API available, then an employee on the active
        /// user. The first failure returns false. A message appears only when silent is false and
        /// _openForskrivningsModul is set, so background polling starts fail without a message.
        /// </summary>
        private bool EprescriptionOKToUse(bool silent=false)
        {
            //internt bruk av FM
            if (!_objGlobal.ActiveUser.IsFMUser)
            {
                return false;
            }

            if (!_ePrescriptionController.IsFMApiAvailable())
            {
                if (!silent && _openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Resources.str_Epres_FMAPI_NotIntsalled_Message);
                }
                return false;
            }

            if (OpusGlobal.Instance().ActiveUser.Employee_ID == 0)
            {
                if (!silent && _openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Resources.str_Epres_NoEmployee_Message);
                }
                return false;
            }
            return true;
        }


       


        /// <summary>
        /// Checks that the active customer can be used for polling. The customer must be a person
        /// with a nonzero ActorID and both names filled. When the birth date or personal number is
        /// missing, sex, address and postal code must all be present instead. For example, a person
        /// with names and an address but no birth date passes if Sex is nonzero and PostalCode is
        /// filled.
        /// </summary>
        private bool CanContinuePolling()
        {
            Customer cu = _objGlobal.ActiveCustomer;
            if (cu.ActorID == 0 || cu.ActorType != ActorType.Person)
            {
                if (_openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Resources.str_Epres_NoPatient_Message);
                }
                return false;
            }

            //personen må være en aktør (registrert som pasient med visitt)
            if (cu.ActorType == ActorType.Person)
            {
                if (string.IsNullOrWhiteSpace(cu.FirstName) ||
                    string.IsNullOrWhiteSpace(cu.LastName))
                {
                    if (_openForskrivningsModul)
                    {
                        UserMessage.ShowWarning(Resources.EPrescription_PatientInformationMissing);
                    }
                    return false;
                }

                // DateTime.MinValue stands for an unset birth date. The fallback fields are
                // checked only when the birth date or personal number is missing.
                if (cu.BirthDate == DateTime.MinValue || string.IsNullOrWhiteSpace(cu.PersonalNo))
                {
                    if (cu.Sex == 0 || string.IsNullOrWhiteSpace(cu.Address1)
                        || string.IsNullOrWhiteSpace(cu.PostalCode))
                    {
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowWarning(Resources.EPrescription_PatientInformationMissing);
                        }
                        return false;
                    }
                }
            }

            return true;
        }
        #endregion


        private void mnuPrintoutTextsPerBusiness_Click(object sender, EventArgs e)
        {
            try
            {
                                // The form is looked up for the active business handler's BLID; a
                                // null result means there is nothing to open, and the method
                                // returns without showing anything.
                                var form = ClassicServiceObject.GetReportTextsForm(OpusGlobal.Instance().ActiveBusinessHandler.Data.BLID);
                if (form != null)
                {
                    OpenForm(form, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                // Any failure while looking up or opening the form goes to the form's shared error
                // handler rather than escaping the click event.
                HandleError(ex);
            }
        }

        private void mnuPreblockModelList_Click(object sender, EventArgs e)
        {
            OpenPredefinedPreblock();
        }

        private void OpenPredefinedPreblock()
        {
            MessageBroker.Instance().PostMessage(
                    this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.PreblockModel), MessageQueues.Main);
            RefreshAllForms();
        }

        private void mnuBookingCategory_Click(object sender, EventArgs e)
        {
            try
            {
                // The scheduler is passed in so the category dialog works against the same
                // scheduler instance. Appointments are refreshed once DisplayDialog returns, to
                // pick up any changed categories.
                BookingCategoryUI bookingCategoryUI = new BookingCategoryUI(ObjUIScheduler);
                bookingCategoryUI.DisplayDialog();
                ObjUIScheduler.RefreshAppointments(null);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSkjemaTandbhdl21_Click(object sender, EventArgs e)
        {
            try
            {
                // The full exception text, stack trace included, is shown to the user instead of
                // going through HandleError.
                OPUS.Original.Norsk.SkrivNoTrygdSkjema21(0, true, false, "");
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl22_Click(object sender, EventArgs e)
        {
            try
            {
                // Same pattern as the form 21 item: the whole exception text is shown in an error
                // box.
                OPUS.Original.Norsk.SkrivNoTrygdSkjema22(0, true, false, "");
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Resets the GUI settings and stores the menu item's checked state as the text "True" or
        /// "False" for the active computer, then repaints the form.
        /// </summary>
        private void mnuGradientGUI_Click(object sender, EventArgs e)
        {
                        try
            {
                OpusSetting objSetting = new OpusSetting(false);
                OpusGlobal objGlobal = OpusGlobal.Instance();
                // Settings are reset before the new value is saved and the form repainted.
                GUISettings.Reset();
                objSetting.SaveSetting(10000,
                    2,
                    objGlobal.ActiveComputer.ComputerID,
                    SettingType.BackColorFromFormSettings,
                    mnuGradientGUI.Checked.ToString());
                 // Refresh repaints at once and Invalidate queues another paint, so the new
                 // gradient setting shows.
                 Refresh();
                Invalidate();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Sikrer at Helsenorge sin SFM login blir åpnet.
        /// </summary>
        public void SFMActivate()
        {
            SFMLogin();
        }

        /// <summary>
        /// Åpner SFM webview og henter pasientdata/forteller hvis funn
        /// </summary>
        /// <param name="hidePortal">true då vinduet med livsportalen skal skjules så fort vet er ferdig åpnet.</param>
        public void SFMActivatePatient(bool hidePortal)
        {
            // Patient data is cleared before any check, so an early return leaves no ticket from
            // the previous patient.
            _sfmController.ResetPatientData();
            if (!_sfmController.IsActive())
            {
                return;
            }

            Customer cu = _objGlobal.ActiveCustomer;
            // For anything other than a person, the viewer is hidden and no request is sent.
            if (cu.ActorType != ActorType.Person)
            {
                _sfmViewerController.HideViewer();
                return;
            }

            DataRow sfmData = _sfmController.GetActorSfmData(cu.ActorID);

            string SfmGUID = _sfmController.GetSfmGUID(sfmData);
            // When the portal is meant to stay hidden and the actor has no SFM GUID, nothing is
            // opened and the viewer is hidden.
            if (hidePortal && string.IsNullOrEmpty(SfmGUID))
            {
                _sfmViewerController.HideViewer();
                return;
            }

            // Without access to patient data, the warning appears only for a visible portal; a
            // hidden open returns silently.
            if (!_sfmController.HasAccessToPatientData)
            {
                if (!hidePortal)
                {
                    UserMessage.ShowWarning(_sfmController.WarningNotAuthorizedToAccessPatientData);
                }

                return;
            }

            // The display text joins customer number, name, displayed personal number and business
            // name with single spaces.
            string displayedPersonInfo = cu.CustomerNumber + " " + cu.DisplayedName + " " + cu.DisplayedPersonalNo + " " + _sfmController.BusinessName;
            string json = _sfmViewerController.GetOpenPortalJson(Convert.ToString(cu.drActor["ActorGUID"]), OPUS.BusinessLogic.Enums.SFMPortal.Exportportalen, displayedPersonInfo, hidePortal);
            // An empty reply means nothing came back from the viewer, so no audit record is
            // written and no ticket is stored.
            string result = _sfmViewerController.TrySend(json);
            if (string.IsNullOrEmpty(result))
            {
                return;
            }

            // An audit record is written only when the portal is shown to the user.
            if (!hidePortal)
            {
                SFMAuditAddRecord(AuditEvent.ViewPatientList, "");
            }

            //get ticket value from result
            string ticket = _sfmController.GetPatientTicket(result);
            if (string.IsNullOrEmpty(ticket))
            {
                return;
            }

            // The ticket is stored against the actor, and the refresh updates the control button
            // if its state changed.
            _sfmController.SetPatientTicket(ticket, cu.ActorID);
            SFMRefresh(); // if control button has changed
        }

        /// <summary>
        /// Picks one of three paths. If a prescription window is already open, it is brought
        /// forward. If the user is logged in, the browser is shown and the active person patient is
        /// opened in it. Otherwise, including when the controller is null, a login is started.
        /// </summary>
        private void OpenServiceEventFinland()
        {
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.HasOpenedWindow)
                {
                    _finnishEPrescriptionController.ActivatePrescriptionWindow();
                    return;
                }

                if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    Customer patient = _objGlobal.ActiveCustomer;
                    // A null customer or a non-person stops here with a message, before the
                    // browser is shown.
                    if (patient == null || patient.ActorType != ActorType.Person)
                    {
                        UserMessage.ShowInformation(this, Resources.EPrescription_Fi_NoPatientSelected);
                        return;
                    }

                    _finnishEPrescriptionController.ShowBrowser();

                    Rallavik.EPrescription.Finnish.PatientSelection pi = CreatePatientSelectionInfo(patient);
                    _finnishEPrescriptionController.OpenPatient(pi);

                    return;
                }
            }

            LoginToEPrescriptionFinland();
        }

        /// <summary>
        /// Writes the user's FM credentials and role to the Norwegian service. Both the uploaded
        /// user name and password must be non-blank. A prescriber with an EmployeeID above zero
        /// needs valid employee data, and the employee row is sent. An assistant with a full name
        /// is written with no employee row. Any other case returns without writing.
        /// </summary>
        public void EprescriptionNorwayUpdateUserInfo(object sender, OpusUserEventArgs ePrescriptionUserInfo)
        {
            try
            {
                if (_ePrescriptionController.IsFMApiAvailable() && ePrescriptionUserInfo.UserID > 0)
                {
                    DataSet empDtstOut = null;
                    // Reads the first row of the User and ExternalUser tables; null values become
                    // false or empty strings through OpusConvertDBNull.
                    DataSet dsUser = _objGlobal.MainWebService.GetUserById(ePrescriptionUserInfo.UserID);
                    bool isPrescriber = OPUS.General.OpusConvertDBNull.NullToBool(dsUser.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                    bool isAssistant = OPUS.General.OpusConvertDBNull.NullToBool(dsUser.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                    string userName = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["User"].Rows[0]["FullName"]);
                    string uploadedUserName = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["ExternalUser"].Rows[0]["Username"]);
                    string uploadedPassword = OPUS.General.OpusConvertDBNull.NullToString(dsUser.Tables["ExternalUser"].Rows[0]["Password"]);
                    EPrescriptionNorwayFMHelper ePrescriptionNorwayFMHelper = new EPrescriptionNorwayFMHelper();
                    FMOrganization fmOrg = ePrescriptionNorwayFMHelper.GetFMOrganizationActiveUser();
                    OPUS.BusinessLogic.Entities.Eprescription.Response ePrescriptionResponse = new OPUS.BusinessLogic.Entities.Eprescription.Response();

                    if (!string.IsNullOrWhiteSpace(uploadedUserName) && !string.IsNullOrWhiteSpace(uploadedPassword))
                    {
                        if(isPrescriber && ePrescriptionUserInfo.EmployeeID >0)
                        { 
                            empDtstOut = _objGlobal.MainWebService.GetEmployeeDynamicByID(OPUS.Data.Main.EmployeeDataSelection.AllFields, ePrescriptionUserInfo.EmployeeID);
                            // ValidateEmployeeInformationForEPrescription is called with true, and
                            // when it fails the method returns without writing anything.
                            if(empDtstOut !=null && ValidateEmployeeInformationForEPrescription(empDtstOut, true))
                            {
                                 ePrescriptionResponse = _ePrescriptionController.WriteUserInfo(empDtstOut.Tables[0].Rows[0], uploadedUserName, uploadedPassword, isPrescriber, userName, fmOrg.HerId);
                            }
                            else
                            {
                                return;
                            }
                        }
                        else if (isAssistant && !string.IsNullOrWhiteSpace(userName))
                        {
                            ePrescriptionResponse = _ePrescriptionController.WriteUserInfo(null, uploadedUserName, uploadedPassword, isPrescriber, userName, fmOrg.HerId);
                        }
                        else
                        {
                            return;
                        }

                        // Only a non-Ok return code is handled. The starting Response object is
                        // replaced in both write branches before this point.
                        if (ePrescriptionResponse.ReturnCode != OPUS.BusinessLogic.Entities.Eprescription.EprescriptionErrorCode.Ok)
                        {
                            HandleEPrescriptionResponse(ePrescriptionResponse, uploadedUserName);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Marks the start as user-initiated, so EprescriptionOKToUse and CanContinuePolling show
        /// their messages.
        /// </summary>
        private void StartEPrescriptionNorway()
        {
            _openForskrivningsModul = true;

            if (EprescriptionOKToUse())
            {
                EprescriptionNorwayStartPolling();
            }
        }

        /// <summary>
        /// Starts polling without showing FM messages. It returns early unless FM is in use and the
        /// Norwegian service is running. Any poller already running is stopped first, so a new
        /// start is not layered over the old one.
        /// </summary>
        public void EprescriptionNorwayStartPollingNotOpenFM(object sender, System.EventArgs e)
        {
            // skal bare gå hvis FM er i bruk
            if (!OPUS.BusinessLogic.Const.General.UseFM)
            {
                return;
            }

            if (!OpusGlobal.Instance().IsEprescriptionNorwayServiceRunning())
            {
                return;
            }

            _openForskrivningsModul = false;
            if (_pollerController != null && _pollerController.IsPolling)
            {
                _pollerController.StopPolling();
            }

            if (EprescriptionOKToUse())
            {
                EprescriptionNorwayStartPolling();
            }
        }

        private void mnuEreceptNorwayStartPatient_Click(object sender, EventArgs e)
        {
            // The two build checks are separate ifs; the KP build takes the Norwegian path and the
            // DS build the Finnish one.
            if (OpusGlobal.Instance().App.Build == OpusBuild.KP)
            {
                StartEPrescriptionNorway();
            }

            if (OpusGlobal.Instance().App.Build == OpusBuild.DS)
            {
                OpenServiceEventFinland();
            }
        }

        /// <summary>
        /// DoWork handler given to the Finnish controller. The argument 1 means a patient is being
        /// opened, and any other value means a change of patient. In the change case, e.Result ends
        /// as a bool that is true when the patient change should be stopped, replacing the
        /// EArchiveWorkResult used during the sync.
        /// </summary>
        private void BackgroundTask_SyncEArchiveFromPrescriptionController(object sender, DoWorkEventArgs e)
        {
            int src = (int)e.Argument;
            e.Result = new EArchiveWorkResult();
            if (src == 1) // OPEN PATIENT
            {
                SyncEArchiveAtOpenPatient(sender, e);
                return;
            }
            else // CHANGE PATIENT
            {
                SyncEArchiveAtChangePatient(sender, e);

                bool doNotChangePatient = false;

                EArchiveWorkResult result = (EArchiveWorkResult)e.Result;
                // A sync result that asks to keep the current actor or view stops the change
                // without asking the user.
                if (result.DoNotChangeActorOrView)
                {
                    doNotChangePatient = true;
                }
                else if(result.HasResult && result.Result == false)
                {
                    DialogResult dialogResult = UserMessage.ShowQuestion("The latest sync with e-archive had errors. Do you want to close the eRA window anyway?");
                    if (DialogResult.Yes == dialogResult)
                    {
                        OPUS.UI.Main.EArchiveFunctions.Instance().ResetSessionParameters();
                    }
                    else
                    {
                        doNotChangePatient = true;
                    }
                }

                e.Result = doNotChangePatient;
            }
        }

        /// <summary>
        /// Same split as the controller's DoWork, but e.Result stays an EArchiveWorkResult in both
        /// cases.
        /// </summary>
        private void BackgroundTask_SyncEArchive_DoWork(object sender, DoWorkEventArgs e)
        {
            int src = (int)e.Argument;
            e.Result = new EArchiveWorkResult();
            if (src == 1) // OPEN PATIENT
            {
                SyncEArchiveAtOpenPatient(sender, e);
                return;
            }
            else
            {
                SyncEArchiveAtChangePatient(sender, e);
            }
        }

        /// <summary>
        /// Runs on the worker's thread with this form as the progress owner. The journal sync runs
        /// only when the health-scheme sync result still allows it.
        /// </summary>
        private void SyncEArchiveAtOpenPatient(object sender, DoWorkEventArgs e)
        {
            OPUS.UI.Dental.EArchiveFunctions uiDentalEArchiveFunctions = OPUS.UI.Dental.EArchiveFunctions.Instance();
            OPUS.UI.Main.EArchiveFunctions uiMainEArchiveFunctions = OPUS.UI.Main.EArchiveFunctions.Instance();

            uiDentalEArchiveFunctions.BackgroundTask_SyncEArchive_HealthScheme(sender, e, this);

            if (((EArchiveWorkResult)e.Result).OkToContinueSync())
            {
                uiMainEArchiveFunctions.BackgroundTask_SyncEArchive_Journal(sender, e, this);
            }
        }

        private void SyncEArchiveAtChangePatient(object sender, DoWorkEventArgs e)
        {
            // DoWork runs off the UI thread, so the call is replayed on the UI thread through
            // Invoke, which waits for it to finish; the status window and Enabled must be used
            // from there.
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(() => SyncEArchiveAtChangePatient(sender, e)));
                return;
            }

            // The form stays disabled while the status window is up, so the user cannot change the
            // patient during the sync.
            Enabled = false;
            using (var window = new frmSynchronousStatusInfo(frmSynchronousStatusInfo.State.eArchive))
            {
                window.Show();
                // DoEvents lets the status window paint before the sync runs on this same thread.
                Application.DoEvents();

                OPUS.UI.Dental.EArchiveFunctions uiDentalEArchiveFunctions = OPUS.UI.Dental.EArchiveFunctions.Instance();
                OPUS.UI.Main.EArchiveFunctions uiMainEArchiveFunctions = OPUS.UI.Main.EArchiveFunctions.Instance();

                uiDentalEArchiveFunctions.BackgroundTask_SyncEArchive_HealthScheme(sender, e, window);

                if (((EArchiveWorkResult)e.Result).OkToContinueSync())
                {
                    // The journal sync runs only when the health-scheme result allows it, as in
                    // SyncEArchiveAtOpenPatient, but progress goes to the status window.
                    uiMainEArchiveFunctions.BackgroundTask_SyncEArchive_Journal(sender, e, window);
                }

                window.Close();
            }

            Enabled = true;
        }

        /// <summary>
        /// Handles a prescription reported by the Finnish controller. A match (id above -1) is
        /// written to the journal. The controller is told the prescription is registered in both
        /// branches, so an unmatched one is also marked and only written to the error log.
        /// </summary>
        private void UnregisteredPrescriptionFound(object sender, SentPrescriptionEventArgs e)
        {
            SentPrescription sentPrescription = SentPrescriptionAdapter.GetSentPrescription(e.Sent);
            int employeeLicenseId = GetEmployeeLicenseId(sentPrescription);
            int patientId = GetPatientActorId(sentPrescription);
            if (patientId > -1)
            {
                RegisterPrescription(sentPrescription, patientId, employeeLicenseId);
                _finnishEPrescriptionController.OnPrescriptionRegistered(e.Sent);

                // The records view is refreshed only when the prescription belongs to the patient
                // currently active.
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == patientId)
                {
                    pollerController_RecordsAdded(sender, e);
                }
            }
            else
            {
                _finnishEPrescriptionController.OnPrescriptionRegistered(e.Sent);
                _logger.Error("Found prescription from eRA that could not be matched to a patient. Prescription Id: "+
                    sentPrescription.PrescriptionId + ", Patient Id: " + sentPrescription.PatientIdentification +
                    ", Description: " +  sentPrescription.JournalText());
            }
        }

        /// <summary>
        /// Inserts a journal record first, because its Id is needed to link the prescription. If a
        /// prescription with the same version id is already stored, the new row is deleted again.
        /// Otherwise the prescription is saved against the row and older versions are hidden in the
        /// journal.
        /// </summary>
        private void RegisterPrescription(SentPrescription sentPrescription, int patientActorId, int employeeLicenseId)
        {
            OpusGlobal objGlobal = OpusGlobal.Instance();
            DataRecord record = new DataRecord()
            {
                CustomerID = patientActorId,
                EmployeeLicenseID = employeeLicenseId,
                BusinessLicenseID = objGlobal.ActiveBusiness.BLID,
                Code = 22200,
                CodeX = 1,
                RecordText = sentPrescription.JournalText(),
                Status = "U"
            };

            // A prescription created today leaves TreatmentDate unset on the record; for any other
            // day, the creation date and time are used.
            if (sentPrescription.CreationDate.Date != DateTime.Today)
            {
                record.TreatmentDate = sentPrescription.CreationDate;
            }

            UIDental dental = new UIDental();
            DataSet ds = dental.InsertRecord(record);

            // Assumes the insert returns a data set whose first table's first row has the new Id.
            int journalId = (int)ds.Tables[0].Rows[0]["Id"];

            if (BusinessLogic.Facade.EPrescriptionFi.HasPrescriptionForVersionId(sentPrescription.PrescriptionVersionId))
            {
                OPUS.BusinessLogic.Controllers.JournalController controller =
                    new OPUS.BusinessLogic.Controllers.JournalController();
                controller.DeleteJournalRow(journalId);
            }
            else
            {
                BusinessLogic.Facade.EPrescriptionFi.InsertIntoEPrescriptionFi(sentPrescription, journalId);
                BusinessLogic.Facade.EPrescriptionFi.SetOldVersionsAsHiddenInJournal(sentPrescription, journalId);
            }
        }

        /// <summary>
        /// Subscribes this form's handlers to the shared controller instance. Events are added with
        /// +=, so each further call attaches them again, while the two SyncEArchive delegates are
        /// assigned and so replaced. Any saved session error message is cleared last.
        /// </summary>
        private void InitializeEPrescriptionController()
        {
            _finnishEPrescriptionController = FinnishEPrescriptionController.Instance();
            _finnishEPrescriptionController.UnregisteredFound += UnregisteredPrescriptionFound;
            _finnishEPrescriptionController.StartLoginFromOpus += StartLoginFromOpus;
            _finnishEPrescriptionController.ActivatePreviousRequested += ActivateMainWindow;
            _finnishEPrescriptionController.SyncEArchive_DoWork = BackgroundTask_SyncEArchiveFromPrescriptionController;
            _finnishEPrescriptionController.SyncEArchive_RunWorkerCompleted = BackgroundTask_SyncEArchive_RunWorkerCompleted;
            _finnishEPrescriptionController.IsServiceEventEmpty += EPrescriptionFi_IsServiceEventEmpty;
            _finnishEPrescriptionController.GetTodaysServiceEvent += EPrescriptionFi_GetTodaysServiceEvent;
            _finnishEPrescriptionController.ClearSessionErrorMessageInfo();
        }
    }
}
