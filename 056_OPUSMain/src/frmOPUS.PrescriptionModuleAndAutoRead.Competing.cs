/*
 * Connects the main form to the Norwegian e-prescription module and keeps it in sync. Each entry
 * point reads the active user's prescriber and assistant flags and external credentials, loads the
 * matching employee record, and checks it before opening the patient or inbox in the external
 * module. A poller controller then raises events that the form turns into audit records, cave
 * refreshes and journal reloads. The shared flag _openForskrivningsModul marks an explicit user
 * action: it decides whether failures are shown, and whether the patient is opened or only the
 * prescriptions in use are read. The file also sets per-country menu visibility, runs background
 * auto-readers, and drives two timers that stop while they work and restart afterwards.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Diagnostics;
using System.Reflection;
using System.Reflection.Emit;
using System.Security.Cryptography.X509Certificates;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Dental;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.EventArg.OpenDialog;
using OPUS.Plugin;

using TextBox = System.Windows.Forms.TextBox;
using CheckBox = System.Windows.Forms.CheckBox;
using Button = System.Windows.Forms.Button;
using Cursor = System.Windows.Forms.Cursor;
using Infragistics.Win.UltraWinListView;
using OPUS.Data.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        /// <summary>
        /// Starts or refreshes the e-prescription session for the active patient and keeps the
        /// poller running only while the last call to the module returned Ok. When
        /// _openForskrivningsModul is false it works silently in the background, skipping messages
        /// for a missing role or an error response, though missing employee data, an
        /// own-access-only permission or a missing HerId/ReshId still warn. When the flag is true
        /// it opens the patient in the module.
        /// </summary>
        private void EprescriptionNorwayStartPolling()
        {
            // CanContinuePolling can end the method before any web service call is made.
            if (!CanContinuePolling())
            {
                return;
            }

            DataSet dsEmployeeInfo = null;
            // The "User" and "ExternalUser" tables are both read from row 0, so the user needs a
            // row in each. These reads happen before the try block, so an exception here is not
            // passed to HandleError.
            DataSet userInfo = _objGlobal.MainWebService.GetUserById(_objGlobal.ActiveUser.UserID);
            bool isPrescriber = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
            bool isAssistant = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionAssistant"]);
            string fmUserOnlyName = OpusConvertDBNull.NullToString(userInfo.Tables["User"].Rows[0]["FullName"]);
            string fmUserName = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Username"]);
            string fmPassword = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Password"]);
            // The organization's HerId and ReshId are checked further down, after the employee
            // validation, and HerId is also passed to the poller.
            FMOrganization fmInfo = new UI.Main.Helper.EPrescriptionNorwayFMHelper().GetFMOrganization();

            //just use the current employee.
            if (isAssistant)
            {
                // Assistant is checked first, so a user flagged as both assistant and prescriber
                // loads the active employee's record rather than their own.
                dsEmployeeInfo = _objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.PersonalDetails,
                                                      _objGlobal.ActiveEmployee.ActorID);
            }
            else if (isPrescriber)
            {
                // A prescriber loads the employee linked to their own user account through
                // Employee_ID.
                dsEmployeeInfo = _objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.PersonalDetails,
                                                      _objGlobal.ActiveUser.Employee_ID);
            }
            else
            {
                //det har register prescription user have to be prescriber or assistant
                if (_openForskrivningsModul)
                {
                    // This is reported only when the user opened the module on purpose; a
                    // background start simply stops here.
                    UserMessage.ShowInformation(Properties.Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                }
                return;
            }

            // Stays empty when no employee data set was returned; it is passed to
            // StartPasientAdvanced as the employee's own e-prescription login.
            string fmEmployeeUserName = "";
            if (dsEmployeeInfo !=null)
            {
                fmEmployeeUserName = OpusConvertDBNull.NullToString(dsEmployeeInfo.Tables[0].Rows[0]["EPrescriptionUsername"]);
            }

            // With writeUserInfo left at false, this checks both the required personal fields and
            // the advance-by-provider permissions.
            if (!ValidateEmployeeInformationForEPrescription(dsEmployeeInfo))
            {
                return;
            }

            // Both IDs must be present. This warning is shown whether or not the module was opened
            // explicitly.
            if (string.IsNullOrWhiteSpace(fmInfo.HerId) || string.IsNullOrWhiteSpace(fmInfo.ReshId))
            {
                UserMessage.ShowWarning(Properties.Resources.EPrescription_HerIdOrOrgNrMissing);
                return;
            }
            try
            {
                // A new polling object is built on every call, carrying the external credentials
                // and HerId, and errors from it are routed to EprescriptionErrorAction.
                Rallavik.ERecept.Polling.Polling polling = new Rallavik.ERecept.Polling.Polling(new Rallavik.ERecept.Poller.ReadLastVibCaveUpdatePoller(_objGlobal.ActiveCustomer.drActor, _objGlobal.ActiveUser.UserID, fmUserName, fmPassword, fmInfo.HerId));
                polling.SubscribeForErrorUpdates(EprescriptionErrorAction);


                // A controller that is still polling is kept as it is, so its event handlers are
                // attached only once, when the controller is created. That running controller also
                // keeps its earlier polling object, so the one built above is only used when a new
                // controller is made.
                if (_pollerController == null || !_pollerController.IsPolling)
                {
                    _pollerController = new EprescriptionPollerController(polling, new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter(), _objGlobal.ActiveEmployee.ELID, _objGlobal.ActiveBusiness.BLID, _objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveUser.UserID);

                    _pollerController.RecordsAdded += pollerController_RecordsAdded;
                    _pollerController.InsertHealthDeclarationAuditRecord += InsertHealthDeclarationAuditRecord;
                    _pollerController.InsertEPrescriptionAuditRecord += InsertEPrescriptionAuditRecord;
                    _pollerController.ExternalCaveUpdated += ExternalCaveUpdated;
                    _pollerController.ExternalCaveUpdating += ExternalCaveUpdating;
                }

                // Replaced by the result of whichever call runs next; it is only created up front
                // so that both branches assign one variable.
                Response response = new Response();
                if (_openForskrivningsModul)
                {
                    // Opens the active patient in the external module, using the employee row,
                    // both sets of credentials, the prescriber flag and the organization data.
                    response = _ePrescriptionController.StartPasientAdvanced(_objGlobal.ActiveCustomer.drActor,
                                                                             dsEmployeeInfo.Tables[0].Rows[0],
                                                                             fmUserName, fmPassword,
                                                                             fmEmployeeUserName,
                                                                             isPrescriber, fmUserOnlyName, fmInfo);
                    if (response.ReturnCode == EprescriptionErrorCode.Ok)
                    {
                        // Only the first process with this name is registered with
                        // ChildProcessTracker; when none is running, nothing is tracked.
                        Process[] pProcesses = Process.GetProcessesByName("FM.Client.App");
                        if (pProcesses.Length > 0)
                        {
                            ChildProcessTracker.AddProcess(pProcesses[0]);
                        }

                        // Set the current FM-patient
                        OpusGlobal.Instance().FMPatientId = _objGlobal.ActiveCustomer.ActorID;

                        // Audit
                        string strText = "FM opened patient " + _objGlobal.ActiveCustomer.ActorID;
                        // The audit row is a log entry against the Employee table, with both
                        // record IDs set to 0.
                        _objGlobal.AuditAddRecord(null,
                            new OpusAuditEventArgs(
                            _objGlobal.ActiveEmployee.ActorID,
                            _objGlobal.ActiveBusiness.ActorID,
                            _objGlobal.ActiveCustomer.ActorID,
                            AuditTable.Employee,
                            0,
                            0,
                            AuditType.Log,
                            AuditEvent.EPrescriptionOpenedPatient,
                            AuditSeverity.Medium,
                            strText));
                    }
                }
                else
                {
                    // In background mode the patient is not opened; only the prescriptions already
                    // in use are read for the patient.
                    response = _ePrescriptionController.ReadPrescriptionsInUse(_objGlobal.ActiveCustomer.drActor, fmUserName, fmPassword, fmInfo.HerId);
                }

                // Ok starts the poller if it is idle. Any other code stops a running poller, and
                // the error is shown only when the user asked for the module.
                if (response.ReturnCode == EprescriptionErrorCode.Ok)
                {
                    if (!_pollerController.IsPolling)
                    {
                        _pollerController.StartPolling();
                    }
                }
                else
                {
                    if (_pollerController.IsPolling)
                    {
                        _pollerController.StopPolling();
                    }
                    if (_openForskrivningsModul)
                    {
                        HandleEPrescriptionResponse(response, fmUserName);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception from the calls inside the try block ends here, and the poller
                // state is left as it was.
                HandleError(ex);
            }
        }


        /// <summary>
        /// Forwards the start of an external cave update to the global object on the UI thread.
        /// Invoke blocks the poller's thread until the forward completes.
        /// </summary>
        private void ExternalCaveUpdating(object sender, ExternalCaveUpdateEventArgs e)
        {
            this.Invoke(new MethodInvoker(() => 
            {
                _objGlobal.ExternalCaveIsUpdating(this, e);
            }));
        }

        /// <summary>
        /// Forwards a finished cave update on the UI thread, reloads the active customer so the new
        /// cave shows, then warns if the update text had to be truncated.
        /// </summary>
        private void ExternalCaveUpdated(object sender, ExternalCaveUpdateEventArgs e)
        {
            this.Invoke(new MethodInvoker(() =>
            {
                _objGlobal.ExternalCaveIsUpdated(this, e);
            }));

            // This call marshals itself onto the UI thread, so it can be made from the poller's
            // thread.
            RefreshActiveCustomerAfterExternalCaveUpdate();

            if (e.TextTruncated)
            {
                UserMessage.ShowWarning(Properties.Resources.frmOpus_ePrescription_CaveTextTruncated);
            }
        }

        /// <summary>
        /// Same as ExternalCaveUpdated except that it does not reload the active customer. It is
        /// not subscribed anywhere in this file.
        /// </summary>
        private void SFMExternalCaveUpdated(object sender, ExternalCaveUpdateEventArgs e)
        {
            this.Invoke(new MethodInvoker(() =>
            {
                _objGlobal.ExternalCaveIsUpdated(this, e);
            }));

            if (e.TextTruncated)
            {
                UserMessage.ShowWarning(Properties.Resources.frmOpus_ePrescription_CaveTextTruncated);
            }
        }

        /// <summary>
        /// If called from another thread it re-enters itself on the UI thread through Invoke and
        /// returns, so RefreshActiveCustomer always runs on the UI thread.
        /// </summary>
        private void RefreshActiveCustomerAfterExternalCaveUpdate()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(() =>
                {
                    RefreshActiveCustomerAfterExternalCaveUpdate();
                }));
                return;
            }
            _objGlobal.RefreshActiveCustomer(this);
        }

        /// <summary>
        /// Logs a health declaration the poller stored: a new declaration gives
        /// HealthDeclarationAdded, an existing one HealthDeclarationUpdated, and either way the row
        /// is keyed by HealthId in the Health table.
        /// </summary>
        private void InsertHealthDeclarationAuditRecord(object sender, HealthDeclarationAuditRecordEventArgs e)
        {
            AuditEvent type;
            if (e.IsNewDeclaration)
            {
                type = AuditEvent.HealthDeclarationAdded;
            }
            else
            {
                type = AuditEvent.HealthDeclarationUpdated;
            }

            _objGlobal.AuditAddRecord(null,
            new OpusAuditEventArgs(
            _objGlobal.ActiveEmployee.ActorID,
            _objGlobal.ActiveBusiness.ActorID,
            _objGlobal.ActiveCustomer.ActorID,
            AuditTable.Health,
            e.HealthId,
            0,
            AuditType.Register,
            type,
            AuditSeverity.Info,
            e.AuditText));
        }

        /// <summary>
        /// Turns a poller-stored prescription into one audit row by mapping RegistrationType and
        /// the draft flag to an event and a text. For example, Fax with Draft true and active
        /// customer 123 gives EPrescriptionFaxDraft with the text "E-prescription fax draft patient
        /// 123".
        /// </summary>
        private void InsertEPrescriptionAuditRecord(object sender, EPrescriptionAuditRecordEventArgs e)
        {
            AuditEvent auditEvent;
            string text = "";
            bool drafted = false;

            // A null Draft counts as not drafted.
            if (e.PrescriptionItem.Draft != null)
            {
                drafted = (bool)e.PrescriptionItem.Draft;
            }

            switch (e.PrescriptionItem.RegistrationType)
            {
                // Only ElectronicOrder, Fax, Phone and Local have draft variants; Manual, Print
                // and Discontinued ignore the draft flag.
                case EprescriptionRegistrationType.ElectronicOrder:
                    if (drafted)
                    {
                        auditEvent = AuditEvent.EPrescriptionRegisteredDraft;
                        text = "E-prescription registered draft";
                    }
                    else
                    {
                        auditEvent = AuditEvent.EPrescriptionRegistered;
                        text = "E-prescription registered";
                    }
                    break;
                case EprescriptionRegistrationType.Manual:
                    auditEvent = AuditEvent.EPrescriptionManual;
                    text = "E-prescription sent";
                    break;
                case EprescriptionRegistrationType.Print:
                    auditEvent = AuditEvent.EPrescriptionPrinted;
                    text = "E-prescription printed";
                    break;
                case EprescriptionRegistrationType.Fax:
                    if (drafted)
                    {
                        auditEvent = AuditEvent.EPrescriptionFaxDraft;
                        text = "E-prescription fax draft";
                    }
                    else
                    {
                        auditEvent = AuditEvent.EPrescriptionFax;
                        text = "E-prescription fax";
                    }
                    break;
                case EprescriptionRegistrationType.Phone:
                    if (drafted)
                    {
                        auditEvent = AuditEvent.EPrescriptionPhoneDraft;
                        text = "E-prescription phone draft";
                    }
                    else
                    {
                        auditEvent = AuditEvent.EPrescriptionPhone;
                        text = "E-prescription phone";
                    }
                    break;
                // These two types produce no audit row, and neither does any value not listed
                // below, through default.
                case EprescriptionRegistrationType.Unknown:
                case EprescriptionRegistrationType.Empty:
                    // No registration type - so we cannot extract data - so we don't insert anything. Should never happen.
                    return;
                case EprescriptionRegistrationType.Local:
                    if (drafted)
                    {
                        auditEvent = AuditEvent.EPrescriptionLocalDraft;
                        text = "E-prescription local draft";
                    }
                    else
                    {
                        auditEvent = AuditEvent.EPrescriptionLocal;
                        text = "E-prescription local";
                    }
                    break;
                case EprescriptionRegistrationType.Discontinued:
                    auditEvent = AuditEvent.EPrescriptionDiscontinued;
                    text = "E-prescription discontinued";
                    break;
                default:
                    return;
            }

            // The patient ID is appended after the switch, so every text ends with " patient
            // <ActorID>".
            text += " patient " + _objGlobal.ActiveCustomer.ActorID;

            // Prescription audit rows go to the Diagnoses table, keyed by RecordID, with Medium
            // severity.
            _objGlobal.AuditAddRecord(null,
            new OpusAuditEventArgs(
            _objGlobal.ActiveEmployee.ActorID,
            _objGlobal.ActiveBusiness.ActorID,
            _objGlobal.ActiveCustomer.ActorID,
            AuditTable.Diagnoses,
            e.RecordID,
            0,
            AuditType.Register,
            auditEvent,
            AuditSeverity.Medium,
            text));
        }

        /// <summary>
        /// Decides whether the employee record may be used for e-prescription in two stages. First,
        /// five personal fields must be present. Then, unless writeUserInfo is true, the user needs
        /// the right advance-by-provider permission on the active patient. It returns false on the
        /// first failure.
        /// </summary>
        private bool ValidateEmployeeInformationForEPrescription(DataSet dsEmployeeInfo, bool writeUserInfo = false)
        {
            // Only the first row of the first table is read, so the data set must contain at least
            // one employee row.
            DataRow drEmployeeBasic = dsEmployeeInfo.Tables[0].Rows[0];
            string firstname = OpusConvertDBNull.NullToString(drEmployeeBasic["FirstName"]);
            string lastname = OpusConvertDBNull.NullToString(drEmployeeBasic["LastName"]);
            string personalNo = OpusConvertDBNull.NullToString(drEmployeeBasic["PersonalNo"]);
            string eprescriptionUsername = OpusConvertDBNull.NullToString(drEmployeeBasic["EPrescriptionUsername"]);

            // The four text fields must be non-blank, while BirthDate only needs to be non-null.
            // For example, an employee with an empty EPrescriptionUsername fails here.
            bool OkToUse = (!String.IsNullOrWhiteSpace(firstname) &&
                            !String.IsNullOrWhiteSpace(lastname) &&
                            !String.IsNullOrWhiteSpace(personalNo) &&
                            !String.IsNullOrWhiteSpace(eprescriptionUsername) &&
                            drEmployeeBasic["BirthDate"] != DBNull.Value);

            if (!OkToUse)
            {
                // The single | evaluates both bools but gives the same result as ||: the message
                // shows if the module was opened explicitly or user info is being written.
                if (_openForskrivningsModul | writeUserInfo)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmOpus_ePrescription_MissingEmployeeInformation);
                }
                return false;
            }


            // The permission check runs only when writeUserInfo is false; otherwise passing the
            // field check is enough.
            if (!writeUserInfo)
            {
                var active_employee_is_connected_to_active_customer = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer();
                bool OKToUseWithCorrectPermissions = false;
                // If the employee is connected to the patient, either Own_Edit_Computer or
                // Other_Edit on eAdvanceByProvider is enough.
                if (active_employee_is_connected_to_active_customer)
                {
                    bool access_own_advanceByProviderOnPatient = false;
                    bool access_other_advanceByProviderOnPatient = false;

                    access_own_advanceByProviderOnPatient = OpusGlobal.Instance().Permission.HasAccess(
                        (Entity)BusinessLogic.Entities.Permissions.Entity.eAdvanceByProvider,
                        (Permission)OPUS.Global.Permission.Own_Edit_Computer);
                    access_other_advanceByProviderOnPatient = OpusGlobal.Instance().Permission.HasAccess(
                        (Entity)BusinessLogic.Entities.Permissions.Entity.eAdvanceByProvider,
                        (Permission)OPUS.Global.Permission.Other_Edit);

                    if (access_own_advanceByProviderOnPatient || access_other_advanceByProviderOnPatient)
                    {
                        OKToUseWithCorrectPermissions = true;
                    }
                }
                else
                {
                    // If the employee is not connected, only Other_Edit grants access. Holding
                    // just Own_Edit_Computer returns false with a specific message, and holding
                    // neither returns false with no message.
                    bool access_other_advanceByProviderOnPatient = false;
                    access_other_advanceByProviderOnPatient = OpusGlobal.Instance().Permission.HasAccess(
                        (Entity)BusinessLogic.Entities.Permissions.Entity.eAdvanceByProvider,
                        (Permission)OPUS.Global.Permission.Other_Edit);
                    if (access_other_advanceByProviderOnPatient)
                    {
                        OKToUseWithCorrectPermissions = true;
                    }
                    else
                    {
                        bool access_own_advanceByProviderOnPatient = false;
                        access_own_advanceByProviderOnPatient = OpusGlobal.Instance().Permission.HasAccess(
                            (Entity)BusinessLogic.Entities.Permissions.Entity.eAdvanceByProvider,
                            (Permission)OPUS.Global.Permission.Own_Edit_Computer);
                        if (access_own_advanceByProviderOnPatient)
                        {
                            if (_openForskrivningsModul)
                            {
                                UserMessage.ShowInformation(Properties.Resources.strEprescriptionNotConnectedToActiveEmployeeOnlyOwnAccess);
                            }
                            return false;
                        }
                    }
                }

                // The permission result replaces the field result, which was already true to get
                // this far.
                OkToUse = OKToUseWithCorrectPermissions;
            }

            return OkToUse;
        }

        /// <summary>
        /// Raised by the poller when it stores new records; the journal is rebuilt only if a
        /// Journal form is currently open.
        /// </summary>
        private void pollerController_RecordsAdded(object sender, EventArgs e)
        {
            bool journal_is_open = GetOpenedForm(typeof(OPUS.Original.Journal)) != null;
            if (journal_is_open)
            {
                UpdateJournal();
            }
        }

        /// <summary>
        /// Reloads the dental record on the UI thread, re-entering itself through Invoke when
        /// called from another thread. Failures are shown as the full exception text in a message
        /// box rather than passed to HandleError.
        /// </summary>
        private void UpdateJournal()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(UpdateJournal));
                return;
            }

            try
            {
                OpenDentalRecord();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Shows a module error response. UILocked offers to close and relaunch the module. Raw
        /// codes 2, 7 and 11 each have their own resource message. Any other code shows "Feilkode
        /// &lt;n&gt;:" followed by ErrorMessage, or by InternalErrorMessage when ErrorMessage is
        /// blank.
        /// </summary>
        private void HandleEPrescriptionResponse(Response response, string fmUserName)
        {
            if (response.ReturnCode == EprescriptionErrorCode.UILocked)
            {
                // The relaunch runs only if the user answers Yes; in either case the method ends
                // here.
                if (UserMessage.ShowWarningQuestion(EprescriptionEnumToString.EprescriptionErrorCodeToString(EprescriptionErrorCode.UILocked, fmUserName) + Environment.NewLine + Properties.Resources.str_Epres_UIBlocked_Question) == DialogResult.Yes)
                {
                    EprescriptionCloseAndRelaunch();
                }

                return;
            }

            if (response.RawReturnCode == 2)
            {
                UserMessage.ShowWarning(Properties.Resources.EPrescription_No_ApplicationServerDoesNotRespond);
                return;
            }

            if (response.RawReturnCode == 7)
            {
                UserMessage.ShowError(Properties.Resources.EPrescription_MissingInstitutionInFM);
                return;
            }

            if (response.RawReturnCode == 11)
            {
                UserMessage.ShowWarning(Properties.Resources.EPrescription_PatientInformationMissing);
                return;
            }

            // For example, raw code 5 with a blank ErrorMessage gives "Feilkode 5:", two line
            // breaks, then the internal message.
            string errorMessage = "Feilkode " + response.RawReturnCode + ":" + Environment.NewLine + Environment.NewLine;
            if (String.IsNullOrWhiteSpace(response.ErrorMessage))
            {
                errorMessage += response.InternalErrorMessage;
            }
            else
            {
                errorMessage += response.ErrorMessage;
            }

            UserMessage.ShowInformation(errorMessage);
        }

        /// <summary>
        /// Closes the external module and restarts the session as an explicit user action. If
        /// closing fails, the error is shown with the user name that CloseFM returned, or an empty
        /// name, and the relaunch is still attempted.
        /// </summary>
        private void EprescriptionCloseAndRelaunch()
        {
            ExternalServiceUser user;

            Response response = _ePrescriptionController.CloseFM(out user);
            if (response.ReturnCode != EprescriptionErrorCode.Ok)
            {
                string userName = "";
                if (user != null)
                {
                    userName = user.UserName;
                }

                UserMessage.ShowInformation(EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, userName));
            }

            // Marking the action as explicit makes EprescriptionNorwayStartPolling open the
            // patient and show any errors.
            _openForskrivningsModul = true;

            if (EprescriptionOKToUse(false))
            {
                EprescriptionNorwayStartPolling();
            }
        }

        /// <summary>
        /// Opens the prescriptions-in-use view for the active patient. Instead of calling the
        /// module directly, it posts an event through the message broker with a new controller, the
        /// patient row, the external credentials and the HerId.
        /// </summary>
        private void mnuEreceptNorwayPresInUse_Click(object sender, EventArgs e)
        {
            _openForskrivningsModul = true;

            // A patient must be active: an ActorID of 0 or an actor that is not of type Patient
            // stops here.
            if (OpusGlobal.Instance().ActiveCustomer.ActorID == 0 || OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.Patient)
            {
                UserMessage.ShowInformation(Properties.Resources.str_Epres_NoPatient_Message);
                return;
            }

            if (EprescriptionOKToUse(false))
            {
                try
                {
                    // Both tables are read from row 0 here too; inside this try block, a failure
                    // goes to HandleError.
                    DataSet userInfo = _objGlobal.MainWebService.GetUserById(OpusGlobal.Instance().ActiveUser.UserID);
                    bool isPrescriber = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                    bool isAssistant = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                    string fmUserOnlyName = OpusConvertDBNull.NullToString(userInfo.Tables["User"].Rows[0]["FullName"]);
                    string fmUserName = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Username"]);
                    string fmPassword = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Password"]);
                    FMOrganization fmInfo = new UI.Main.Helper.EPrescriptionNorwayFMHelper().GetFMOrganization();

                    if (!isAssistant && !isPrescriber)
                    {
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowInformation(Properties.Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                        }
                    }

                    var eventArgs = new OpenEprescriptionNorwayEventArgs();
                    // The event gets its own controller instance rather than the form's
                    // _ePrescriptionController.
                    eventArgs.EprescriptionController = new EprescriptionController(new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter());
                    eventArgs.PatientRow = OpusGlobal.Instance().ActiveCustomer.drActor; ;
                    eventArgs.UserName = fmUserName;
                    eventArgs.UserPassword = fmPassword;
                    eventArgs.HerId = fmInfo.HerId;

                    MessageBroker.Instance().PostMessage(this, eventArgs);

                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }
        }

        /// <summary>
        /// The button text turns blue when either count is positive and black otherwise. The
        /// tooltip gets the prescription count and the remaining messages, so 3 prescription
        /// messages out of 10 in total show 3 and 7.
        /// </summary>
        private void SetFMNotificationsButton(int prescriptionMessages, int totalMessages)
        {
            if (prescriptionMessages > 0 || totalMessages > 0)
                _cmdFMNotifications.ForeColor = Color.Blue;
            else
                _cmdFMNotifications.ForeColor = Color.Black;

            toolTip.SetToolTip(_cmdFMNotifications, string.Format(OPUS.Main.Properties.Resources.OPUS_cmdFMNotifications_ToolTip, prescriptionMessages, totalMessages - prescriptionMessages));
        }

        /// <summary>
        /// Sets the e-prescription menus for the installation's country. In Norway the patient
        /// menus and the notifications button are shown only for users with IsFMUser. Iceland hides
        /// everything, Sweden shows the start and stop patient items, Denmark only shows the parent
        /// menu, and any other country leaves the menus as they are.
        /// </summary>
        private void SetEprecsriptionMenus()
        {
            switch (OpusGlobal.Instance().App.Country)
            {
                case OpusCountry.Norway:
                    mnuCreateEprescription.Visible = false;
                    mnuViewEPrescriptionHistory.Visible = false;

                    if (_objGlobal.ActiveUser.IsFMUser)
                    {
                        mnuEreceptNorwayStartPatient.Visible = true;
                        mnuEreceptNorwayStopPatient.Visible = true;
                        mnuEreceptNorwayPresInUse.Visible = false;
                        mnuEreceptNorwayStartInbox.Visible = false;

                        mnuE_prescription.Visible = true; //just to have the eprescription menu

                        _cmdFMNotifications.Visible = true;                      
                    }
                    break;
                case OpusCountry.Iceland:
                    mnuCreateEprescription.Visible = false;
                    mnuViewEPrescriptionHistory.Visible = false;
                    mnuEreceptNorwayStartPatient.Visible = false;
                    mnuEreceptNorwayStopPatient.Visible = false;
                    mnuEreceptNorwayPresInUse.Visible = false;
                    mnuEreceptNorwayStartInbox.Visible = false;

                    mnuE_prescription.Visible = false;
                    break;
                case OpusCountry.Sweden:
                    mnuCreateEprescription.Visible = false;
                    mnuViewEPrescriptionHistory.Visible = false;
                    mnuEreceptNorwayStartPatient.Visible = true;
                    mnuEreceptNorwayStopPatient.Visible = true;
                    mnuEreceptNorwayPresInUse.Visible = false;
                    mnuEreceptNorwayStartInbox.Visible = false;

                    mnuE_prescription.Visible = true; //just to have the eprescription menu
                    break;
                case OpusCountry.Denmark:
                    mnuE_prescription.Visible = true; 
                    break;
            }
        }

        private void mnuEreceptNorwayStartInbox_Click(object sender, EventArgs e)
        {
            EreceptNorwayStartInbox();
        }

        /// <summary>
        /// Opens the module's inbox. It uses the same role lookup and employee validation as the
        /// patient path but never touches the poller, and error responses are always shown because
        /// the flag is set to true first.
        /// </summary>
        private void EreceptNorwayStartInbox()
        {
            _openForskrivningsModul = true;

            if (EprescriptionOKToUse(false))
            {
                try
                {
                    DataSet dsEmployeeInfo = null;
                    DataSet userInfo = _objGlobal.MainWebService.GetUserById(OpusGlobal.Instance().ActiveUser.UserID);
                    bool isPrescriber = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                    bool isAssistant = OpusConvertDBNull.NullToBool(userInfo.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                    string fmUserOnlyName = OpusConvertDBNull.NullToString(userInfo.Tables["User"].Rows[0]["FullName"]);
                    string fmUserName = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Username"]);
                    string fmPassword = OpusConvertDBNull.NullToString(userInfo.Tables["ExternalUser"].Rows[0]["Password"]);
                    FMOrganization fmInfo = new UI.Main.Helper.EPrescriptionNorwayFMHelper().GetFMOrganization();

                    //just use the current employee.
                    if (isAssistant)
                    {
                        dsEmployeeInfo = _objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.PersonalDetails,
                                                              OpusGlobal.Instance().ActiveEmployee.ActorID);
                    }
                    else if (isPrescriber)
                    {
                        dsEmployeeInfo = _objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.PersonalDetails,
                                                              OpusGlobal.Instance().ActiveUser.Employee_ID);
                    }
                    else
                    {
                        //det har register prescription user have to be prescriber or assistant
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowInformation(Properties.Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                        }
                        return;
                    }

                    if (!ValidateEmployeeInformationForEPrescription(dsEmployeeInfo))
                    {
                        return;
                    }

                    // The inbox call needs no patient; it takes the employee row, the credentials,
                    // the prescriber flag, the user's full name and the organization.
                    Response response = _ePrescriptionController.StartInboxAdvanced(
                        fmUserName, fmPassword, dsEmployeeInfo.Tables[0].Rows[0], isPrescriber,
                        fmUserOnlyName, fmInfo);

                    if (response.ReturnCode != EprescriptionErrorCode.Ok)
                    {
                        HandleEPrescriptionResponse(response, fmUserName);
                    }
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }
        }

        private void mnuDistrict_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenDistrictEventArgs());
        }

        private void mnuPerioStatistics_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenPerioStatisticsEventArgs());
        }

        private void mnuIcelandSjukra_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenIcelandSjukraEventArgs());
        }

        private void mnuPrescriptionLists_Click(object sender, EventArgs e)
        {
            // The list view is posted through the broker, and then all open forms are refreshed.
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.Prescription));
            RefreshAllForms();
        }

        private void mnuExaminationFormSv3_Click(object sender, EventArgs e)
        {
        }

        private void mnuExaminationFormSv3Shm_Click(object sender, EventArgs e)
        {
        }

        private void mnuChildAllowanceReport_Click(object sender, EventArgs e)
        {
            OpenChildAllowanceReport();
        }

        /// <summary>
        /// Runs the opt-in auto-reader in background mode with the active user, the classic
        /// connection string and the current language. Any exception is discarded, so a failed read
        /// never reaches the caller.
        /// </summary>
        private void OptinAutoReading()
        {
            try
            {
                Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings settings =
                    new Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings();

                settings.ActiveUserID = _objGlobal.ActiveUser.UserID;
                settings.BackgroundMode = true;
                settings.ConnectionStringClassic = _objGlobal.LoginInfo.ConnectionStringClassic;
                settings.OpusLang = _objGlobal.GetOpusLanguage();

                new Rallavik.AutoReader.OptinAutoReader().AutoReading(settings);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Same settings as OptinAutoReading, but for the general auto-reader; its exceptions are
        /// discarded too.
        /// </summary>
        private void GeneralAutoReading()
        {
            try
            {
                Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings settings =
                    new Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings();

                settings.ActiveUserID = _objGlobal.ActiveUser.UserID;
                settings.BackgroundMode = true;
                settings.ConnectionStringClassic = _objGlobal.LoginInfo.ConnectionStringClassic;
                settings.OpusLang = _objGlobal.GetOpusLanguage();

                new Rallavik.AutoReader.GeneralAutoReader().AutoReading(settings);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Timer tick that refreshes the inbox notification counts. With no user or a user without
        /// IsFMUser it returns before stopping the timer, so ticks keep coming. Otherwise it stops
        /// the timer while it polls and restarts it at the end.
        /// </summary>
        private void FMInboxUpdateTimerEventProcessor(Object myObject, EventArgs myEventArgs)
        {
            if (_objGlobal.ActiveUser.UserID == 0 || !_objGlobal.ActiveUser.IsFMUser)
            {
                return;
            }

            // Stopping first keeps the timer from firing again while the API call is in progress.
            _fmInboxUpdateTimer.Stop();

            // These stay 0 if any step fails, so after an error the button falls back to black
            // with zero counts.
            int prescriptionMessages = 0;
            int totalMessages = 0;

            try
            {
                string herId = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper().GetFMOrganization().HerId;

                if (!string.IsNullOrEmpty(herId))
                {
                    // Credentials are cached in the _fmInbox* fields and reloaded only when the
                    // active employee or the HerId changes. If no ExternalUser row is found, the
                    // previous cache is kept.
                    if ( _fmInboxUserId != _objGlobal.ActiveEmployee.ActorID || _fmHerId != herId )
                    {
                        string fmUserName = _objGlobal.ActiveEmployee.drActor["EPrescriptionUsername"].ToString();
                        DataSet userInfo = _objGlobal.MainWebService.GetUserByName(fmUserName,"");
                        
                        if (userInfo.Tables["ExternalUser"].Rows.Count > 0)
                        {
                            _fmInboxUsername = userInfo.Tables["ExternalUser"].Rows[0]["Username"].ToString();
                            _fmInboxPassword = userInfo.Tables["ExternalUser"].Rows[0]["Password"].ToString();
                            _fmInboxUserId = _objGlobal.ActiveEmployee.ActorID;
                            _fmHerId = herId;
                        }
                    }
                }

                // The API is queried only when a username, a password and a HerId are all cached.
                if (! string.IsNullOrWhiteSpace(_fmInboxUsername) && ! string.IsNullOrWhiteSpace(_fmInboxPassword) && ! string.IsNullOrWhiteSpace(_fmHerId))
                {
                    UI.Main.Helper.EPrescriptionNorwayHelper helper = new UI.Main.Helper.EPrescriptionNorwayHelper(_fmInboxUsername, _fmInboxPassword, _fmHerId);

                    if (helper.IsFMApiAvailable())
                    {
                        // Item1 holds the prescription messages and Item2 the total messages,
                        // which is the order SetFMNotificationsButton expects.
                        Tuple<int, int> pair = helper.GetNumberOfNotifications();
                        prescriptionMessages = pair.Item1;
                        totalMessages = pair.Item2;
                    }
                }
            }
            catch
            {
            }

            SetFMNotificationsButton(prescriptionMessages, totalMessages);

            _fmInboxUpdateTimer.Start();
        }

        /// <summary>
        /// Runs the Credicare export and import with the timer stopped, then sets the interval to
        /// 7,200,000 ms and restarts it. Because the interval is set after the run, the first tick
        /// uses whatever interval was configured before.
        /// </summary>
        private void EconomicTimerEventProcessor(Object myObject, EventArgs myEventArgs)
        {
            _economicExportImportTimer.Stop();
            CredicareTimerEventProcessor();
            _economicExportImportTimer.Interval = 7200000; // 2 hours
            _economicExportImportTimer.Start();
        }
    }
}
