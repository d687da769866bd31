// Members of frmOPUS.6.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Reflection;
using System.Timers;
using System.Windows.Forms;
using Infragistics.Win;
using Microsoft.Win32;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.General;
using OPUS.Global;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.KRR;
using OPUS.Data.Main;
using OPUS.Main.Properties;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg;
using OPUS.Original;
using OPUS.UI;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Helper;
using OPUS.UI.Scheduler;
using Msg = OPUS.BusinessLogic.Coordinators.MessageBroker;
using Timer = System.Windows.Forms.Timer;
using Rallavik.SFM;
using Resources = OPUS.Main.Properties.Resources;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        // waits for: The type or namespace name 'ReadLastVibCaveUpdatePoller' could not be found
        /// <summary>
        /// Starts or refreshes FM polling for the active patient. When _openForskrivningsModul is
        /// set, it also opens FM on that patient and reports errors to the user.
        /// </summary>
        private void EprescriptionNorwayStartPolling()
        {
            if (!CanContinuePolling())
                return;

            DataSet employeeInfoDs = null;
            // GetUserById must return at least one row in both "User" and "ExternalUser", or
            // Rows[0] throws. This lookup sits before the try, so HandleError does not see that
            // exception.
            DataSet userByIdDs = this._objGlobal.MainWebService.GetUserById(_objGlobal.ActiveUser.UserID);
            bool isPrescriber = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
            bool isAssistant = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionAssistant"]);
            string userFullName = OpusConvertDBNull.NullToString(userByIdDs.Tables["User"].Rows[0]["FullName"]);

            string userName = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Username"]);
            string password = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Password"]);

            var helper = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper();
            var fmOrganization = helper.GetFMOrganization();

            // Assistant is checked before prescriber. A user flagged as both loads employee data
            // by ActiveEmployee.ActorID, not by the user's own Employee_ID.
            if (isAssistant)
            {
                employeeInfoDs = this._objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.EPrescriptionInformation, this._objGlobal.ActiveEmployee.ActorID);
            }
            else if (isPrescriber)
            {
                employeeInfoDs = this._objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.EPrescriptionInformation, this._objGlobal.ActiveUser.Employee_ID);
            }
            else
            {
                // Users with neither role see a message only when the module was opened
                // explicitly. Background polling returns without a message.
                if (_openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                }
                return;
            }

            // Stays empty when no employee data was loaded. Otherwise it is the FM username of the
            // assistant or prescriber passed to StartPasientAdvanced.
            string assistantOrPrescriberId = "";
            if (employeeInfoDs != null)
            {
                assistantOrPrescriberId = OpusConvertDBNull.NullToString(employeeInfoDs.Tables[0].Rows[0]["EPrescriptionUsername"]);
            }

            // Employee data is validated before the HerId check, so missing employee data is
            // reported first.
            if (!ValidateEmployeeInformationForEPrescription(employeeInfoDs))
            {
                return;
            }
            // Both HerId and ReshId are required. This warning does not check
            // _openForskrivningsModul, so it also appears during background polling.
            if (string.IsNullOrWhiteSpace(fmOrganization.HerId) || string.IsNullOrWhiteSpace(fmOrganization.ReshId))
            {
                UserMessage.ShowWarning(Resources.EPrescription_HerIdOrOrgNrMissing);
                return;
            }

            try
            {
                OPUS.BusinessLogic.Entities.Eprescription.Response response = new OPUS.BusinessLogic.Entities.Eprescription.Response();

                // A new Polling object with its error subscription is built on every call. It is
                // handed to a controller only when a new controller is created below; a controller
                // that is still polling keeps its own poller.
                var poll = new Rallavik.ERecept.Polling.Polling(new ReadLastVibCaveUpdatePoller(
                    this._objGlobal.ActiveCustomer.drActor,
                    this._objGlobal.ActiveUser.UserID,
                    userName,
                    password,
                    fmOrganization.HerId));

                poll.SubscribeForErrorUpdates(EprescriptionErrorAction);

                // The controller is reused while it polls, so its event handlers are attached once
                // per controller. When polling has stopped, a fresh controller is built with fresh
                // subscriptions.
                if (_pollerController == null || !_pollerController.IsPolling)
                {
                    // The controller takes the employee, business, customer and user IDs as they
                    // are now. They stay the same for as long as this controller keeps polling.
                    _pollerController = new EprescriptionPollerController(
                        poll,
                        new ProxyForskrivningsModulAdapter(),
                        _objGlobal.ActiveEmployee.ELID,
                        _objGlobal.ActiveBusiness.BLID,
                        _objGlobal.ActiveCustomer.ActorID,
                        _objGlobal.ActiveEmployee.ActorID,
                        _objGlobal.ActiveUser.UserID);
                    _pollerController.RecordsAdded += new EventHandler<EventArgs>(pollerController_RecordsAdded);
                    _pollerController.InsertHealthDeclarationAuditRecord += InsertHealthDeclarationAuditRecord;
                    _pollerController.InsertEPrescriptionAuditRecord += InsertEPrescriptionAuditRecord;
                    _pollerController.ExternalCaveUpdated += ExternalCaveUpdated;
                    _pollerController.ExternalCaveUpdating += ExternalCaveUpdating;
                }

                if (this._openForskrivningsModul)
                {
                    // employeeInfoDs is not null here, because the no-role branch has already
                    // returned.
                    response = _ePrescriptionController.StartPasientAdvanced(_objGlobal.ActiveCustomer.drActor, employeeInfoDs.Tables[0].Rows[0], userName, password, assistantOrPrescriberId, isPrescriber, userFullName, fmOrganization);
                    if (response.ReturnCode == EprescriptionErrorCode.Success)
                    {
                        // Only the first running FM.Client.App process is registered with
                        // ChildProcessTracker. If none is found, nothing is tracked.
                        Process[] fmProcesses = Process.GetProcessesByName("FM.Client.App");
                        if (fmProcesses.Length != 0)
                        {
                            ChildProcessTracker.AddProcess(fmProcesses[0]);
                        }
                        OpusGlobal.Instance().FMPatientId = _objGlobal.ActiveCustomer.ActorID;

                        //Audit-start of FM
                        string comment = "FM opened patient " + _objGlobal.ActiveCustomer.ActorID.ToString();
                        // The audit entry names the patient in the comment, for example "FM opened
                        // patient 1234" for ActorID 1234.
                        _objGlobal.AuditAddRecord(null, new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID,
                                                                        _objGlobal.ActiveBusiness.ActorID,
                                                                        _objGlobal.ActiveCustomer.ActorID,
                                                                        AuditTable.Eprescription,
                                                                        0,
                                                                        0,
                                                                        AuditType.SystemEvent,
                                                                        AuditEvent.EPrescriptionFMOpenedEvent,
                                                                        AuditSeverity.Info, comment));
                    }
                }
                else
                {
                    // The background path reads prescriptions in use without opening FM. It needs
                    // only the credentials and HerId, not the employee row.
                    response = _ePrescriptionController.ReadPrescriptionsInUse(_objGlobal.ActiveCustomer.drActor,
                                                                               userName,
                                                                               password,
                                                                               fmOrganization.HerId);
                }

                // Polling starts only after a successful FM response. Any failure stops a running
                // poller, so a failed reopen also halts polling for the earlier session.
                if (response.ReturnCode == EprescriptionErrorCode.Success)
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

                    // Error dialogs are shown only for an explicit open. A background failure only
                    // stops polling.
                    if (this._openForskrivningsModul)
                    {
                        HandleEPrescriptionResponse(response, userName);
                    }
                }
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }

        // waits for: 'EprescriptionRegistrationType' does not contain a definition for 'None'
        private void InsertEPrescriptionAuditRecord(object sender, EPrescriptionAuditRecordEventArgs e)
        {
            AuditEvent auditEventName;
            String comment = "";
            bool isDraft = false;
            // A null Draft counts as not a draft.
            if (e.PrescriptionItem.Draft.HasValue)
            {
                isDraft = e.PrescriptionItem.Draft.Value;
            }

            // Each registration type maps to one audit event; types that have a draft variant
            // choose by isDraft. None and any unlisted type write no audit record.
            switch (e.PrescriptionItem.RegistrationType)
            {
                case EprescriptionRegistrationType.None:
                    return;
                case EprescriptionRegistrationType.Eresept:
                    if (isDraft)
                    {
                        auditEventName = AuditEvent.EPrescriptionDraftErespetCreate;
                        comment = "E-prescription registered draft";
                    }
                    else
                    {
                        auditEventName = AuditEvent.EPrescriptionRegisterErespetCreate;
                        comment = "E-prescription registered";
                    }
                    break;
                case EprescriptionRegistrationType.Eresept_Send:
                    auditEventName = AuditEvent.EPrescriptionRegisterSend;
                    comment = "E-prescription sent";
                    break;
                case EprescriptionRegistrationType.Eresept_Print:
                    auditEventName = AuditEvent.EPrescriptionRegisterPrint;
                    comment = "E-prescription printed";
                    break;
                case EprescriptionRegistrationType.Fax:
                    if (isDraft)
                    {
                        auditEventName = AuditEvent.EPrescriptionDraftFaxCreate;
                        comment = "E-prescription fax draft";
                    }
                    else
                    {
                        auditEventName = AuditEvent.EPrescriptionRegisterFaxCreate;
                        comment = "E-prescription fax";
                    }
                    break;
                case EprescriptionRegistrationType.Spoken:
                    if (isDraft)
                    {
                        auditEventName = AuditEvent.EPrescriptionDraftSpokenCreate;
                        comment = "E-prescription phone draft";
                    }
                    else
                    {
                        auditEventName = AuditEvent.EPrescriptionRegisterSpokenCreate;
                        comment = "E-prescription phone";
                    }
                    break;
                case EprescriptionRegistrationType.Local:
                    if (isDraft)
                    {
                        auditEventName = AuditEvent.EPrescriptionDraftLocalCreate;
                        comment = "E-prescription local draft";
                    }
                    else
                    {
                        auditEventName = AuditEvent.EPrescriptionRegisterLocalCreate;
                        comment = "E-prescription local";
                    }
                    break;
                case EprescriptionRegistrationType.Discontinued:
                    auditEventName = AuditEvent.EPrescriptionRegisterDiscontinued;
                    comment = "E-prescription discontinued";
                    break;
                default:
                    return;
            }
            // For example "E-prescription sent patient 1234".
            comment = comment + " patient " + _objGlobal.ActiveCustomer.ActorID;

            _objGlobal.AuditAddRecord(null, new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID,
                                                                   _objGlobal.ActiveBusiness.ActorID,
                                                                   _objGlobal.ActiveCustomer.ActorID,
                                                                   AuditTable.EPrescriptionRegister,
                                                                   e.RecordID, 0,
                                                                   AuditType.View,
                                                                   auditEventName, AuditSeverity.Info, comment));
        }

        // waits for: 'EprescriptionErrorCode' does not contain a definition for 'UnableToCommunicateWithMessageService'
        private void HandleEPrescriptionResponse(Response response, string fmUserName)
        {
            // This is the only code that offers to close and relaunch FM, and only when the user
            // answers Yes.
            if (response.ReturnCode == EprescriptionErrorCode.UnableToCommunicateWithMessageService)
            {
                DialogResult dr = UserMessage.ShowWarningQuestion(EprescriptionEnumToString.EprescriptionErrorCodeToString(EprescriptionErrorCode.UnableToCommunicateWithMessageService, fmUserName) + Environment.NewLine + Resources.str_Epres_UIBlocked_Question);
                if (dr == DialogResult.Yes)
                {
                    EprescriptionCloseAndRelaunch();
                }
            }
            else
            {
                string message;

                // Raw codes 2, 7 and 11 get their own messages. Any other code shows "Feilkode
                // <code>:" and a blank line, then ErrorMessage, or InternalErrorMessage when
                // ErrorMessage is blank. For example, code 5 with ErrorMessage "X" shows "Feilkode
                // 5:", a blank line, then "X".
                switch(response.RawReturnCode)
                {
                    case 2:
                        UserMessage.ShowWarning(Resources.EPrescription_No_ApplicationServerDoesNotRespond);
                        return;

                    case 7:
                        UserMessage.ShowError(Resources.EPrescription_MissingInstitutionInFM);
                        return;

                    case 11:
                        UserMessage.ShowWarning(Resources.EPrescription_PatientInformationMissing);
                        return;

                    default:

                        message = "Feilkode " + response.RawReturnCode + ":" + Environment.NewLine + Environment.NewLine;

                        if (string.IsNullOrWhiteSpace(response.ErrorMessage))
                        {
                            message += response.InternalErrorMessage;
                        }
                        else
                        {
                            message += response.ErrorMessage;
                        }

                        UserMessage.ShowInformation(message);
                        break;
                }
            }
        }

        // waits for: 'EprescriptionErrorCode' does not contain a definition for 'Success'
        /// <summary>
        /// Closes FM, then starts it again through the polling path. A failed close is reported but
        /// does not stop the relaunch.
        /// </summary>
        private void EprescriptionCloseAndRelaunch()
        {
            ExternalServiceUser user;
            Response response = _ePrescriptionController.CloseFM(out user);
            if (response.ReturnCode != EprescriptionErrorCode.Success)
            {
                string username = "";
                // user can be null when the close fails; the message then uses an empty username.
                if (user != null)
                    username = user.UserName;

                UserMessage.ShowInformation(EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, username));
            }

            // Setting the flag sends the relaunch through the explicit-open path, so
            // StartPasientAdvanced runs again and any error reaches the user.
            this._openForskrivningsModul = true;
            if (EprescriptionOKToUse(false))
            {
                EprescriptionNorwayStartPolling();
            }
        }

        // waits for: 'EprescriptionErrorCode' does not contain a definition for 'Success'
        /// <summary>
        /// Opens the FM inbox. It follows the same role and validation steps as the patient start,
        /// but needs no patient and starts no polling.
        /// </summary>
        private void EreceptNorwayStartInbox()
        {
            this._openForskrivningsModul = true;

            if (EprescriptionOKToUse(false))
            {
                try
                {
                    DataSet employeeInfoDs = null;
                    DataSet userByIdDs = this._objGlobal.MainWebService.GetUserById(OpusGlobal.Instance().ActiveUser.UserID);
                    bool isPrescriber = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                    bool isAssistant = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                    string userFullName = OpusConvertDBNull.NullToString(userByIdDs.Tables["User"].Rows[0]["FullName"]);
                    string userName = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Username"]);
                    string password = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Password"]);

                    var helper = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper();
                    var fmOrganization = helper.GetFMOrganization();

                    // The assistant role takes precedence over prescriber, as in
                    // EprescriptionNorwayStartPolling.
                    if (isAssistant)
                    {
                        employeeInfoDs = this._objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.EPrescriptionInformation, OpusGlobal.Instance().ActiveEmployee.ActorID);
                    }
                    else if (isPrescriber)
                    {
                        employeeInfoDs = this._objGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.EPrescriptionInformation, OpusGlobal.Instance().ActiveUser.Employee_ID);
                    }
                    else
                    {
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowInformation(Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                        }
                        return;
                    }

                    // employeeInfoDs is not null here, because the no-role branch has already
                    // returned.
                    if (!ValidateEmployeeInformationForEPrescription(employeeInfoDs))
                    {
                        return;
                    }

                    Response response = _ePrescriptionController.StartInboxAdvanced(userName, password, employeeInfoDs.Tables[0].Rows[0], isPrescriber, userFullName, fmOrganization);
                    // Only failures are reported; success needs no further action here.
                    if (response.ReturnCode != EprescriptionErrorCode.Success)
                    {
                        HandleEPrescriptionResponse(response, userName);
                    }
                }
                catch (Exception err)
                {
                    HandleError(err);
                }
            }
        }



        // waits for: EreceptNorwayStartInbox, which waits itself
        private void mnuEreceptNorwayStartInbox_Click(object sender, EventArgs e)
        {
            EreceptNorwayStartInbox();
        }
    }
}
