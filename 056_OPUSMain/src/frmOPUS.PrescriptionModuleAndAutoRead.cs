/*
 * Connects the main form to the Norwegian e-prescription module (FM), to background mail
 * auto-reading and to several periodic timers. Menu and timer handlers fetch the active user's
 * prescriber and assistant flags and external credentials from the main web service, check the
 * employee's data, then either open FM through the e-prescription controller or post an
 * open-module message through the message broker. EprescriptionNorwayStartPolling creates or
 * reuses the shared _pollerController, whose events feed back into the audit and cave-update
 * handlers here; those handlers marshal to the UI thread with Invoke. The _openForskrivningsModul
 * flag decides whether problems are shown to the user or dropped silently. Each timer handler
 * stops its timer on entry and restarts it on exit, so ticks never overlap.
 */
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
using Rallavik.ERecept.Adapters;
using Resources = OPUS.Main.Properties.Resources;
using Rallavik.ERecept.Poller;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        #region Norway e-prescription


        private void ExternalCaveUpdating(object sender, ExternalCaveUpdateEventArgs e)
        {
            // Control.Invoke is synchronous, so the global cave state is updated on the UI thread
            // before the raising thread continues.
            Invoke((MethodInvoker)delegate { _objGlobal.ExternalCaveIsUpdating(this, e); });
        }

        private void ExternalCaveUpdated(object sender, ExternalCaveUpdateEventArgs e)
        {
            // Runs the global update on the UI thread first; the active customer is then reloaded
            // so screens show the new cave data.
            Invoke((MethodInvoker)delegate { _objGlobal.ExternalCaveIsUpdated(this, e); });
            // This call marshals itself to the UI thread, so it can be made from the event's own
            // thread.
            RefreshActiveCustomerAfterExternalCaveUpdate();

            // The event reports when the cave text did not fit completely; the user is warned so
            // they know part of it was cut.
            if (e.TextTruncated)
            {
                UserMessage.ShowWarning(Resources.frmOpus_ePrescription_CaveTextTruncated);
            }
        }

        private void SFMExternalCaveUpdated(object sender, ExternalCaveUpdateEventArgs e)
        {
            // Same UI-thread update as ExternalCaveUpdated, but the active customer is not
            // reloaded afterwards.
            Invoke((MethodInvoker)delegate { _objGlobal.ExternalCaveIsUpdated(this, e); });

            if (e.TextTruncated)
            {
                UserMessage.ShowWarning(Resources.frmOpus_ePrescription_CaveTextTruncated);
            }
        }

        private void RefreshActiveCustomerAfterExternalCaveUpdate()
        {
            // Re-enters itself on the UI thread when called from another thread, so the refresh
            // below always runs on the thread that owns the form.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate { RefreshActiveCustomerAfterExternalCaveUpdate(); });
                return;
            }

            _objGlobal.RefreshActiveCustomer(this);
        }



        /// <summary>
        /// Returns true only when the employee row holds all fields FM needs and, unless
        /// writeUserInfo is set, the access check below also passes. The e-prescription start
        /// methods call it before talking to FM, passing the dataset they fetched with
        /// GetEmployeeDynamicByID.
        /// </summary>
        private bool ValidateEmployeeInformationForEPrescription(DataSet dsEmployeeInfo, bool writeUserInfo = false)
        {
            // Expects the first table to hold at least one row; only that first row is examined.
            DataRow drEmployee = dsEmployeeInfo.Tables[0].Rows[0];
            string firstName = OpusConvertDBNull.NullToString(drEmployee["FirstName"]);
            string lastName = OpusConvertDBNull.NullToString(drEmployee["LastName"]);
            string personalNumber = OpusConvertDBNull.NullToString(drEmployee["PersonalNo"]);
            string EPrescriptionUsername = OpusConvertDBNull.NullToString(drEmployee["EPrescriptionUsername"]);

            // First name, last name, personal number and e-prescription username must all contain
            // non-whitespace text, and BirthDate must not be DBNull. A name of only spaces counts
            // as missing.
            bool allDataSet = !string.IsNullOrWhiteSpace(firstName) &&
                              !string.IsNullOrWhiteSpace(lastName) &&
                              !string.IsNullOrWhiteSpace(personalNumber) &&
                              !string.IsNullOrWhiteSpace(EPrescriptionUsername) &&
                              drEmployee["BirthDate"] != DBNull.Value;
            if (!allDataSet)
            {
                // Interactive callers (module being opened, or user info being written) see which
                // data is missing; background callers such as polling simply get false.
                if (_openForskrivningsModul || writeUserInfo)
                {
                    UserMessage.ShowInformation(Resources.frmOpus_ePrescription_MissingEmployeeInformation);
                }
                return false;
            }

            // The access decision is made only for the normal path; when writeUserInfo is true the
            // completeness check alone decides the result.
            if (!writeUserInfo)
            {
                bool isActiveEmployeeConnectedToActiveCustomer = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer();
                bool userCanAccessFM = false;
                bool withOpusAccess = false;
                bool NoAccessShowDialogs = false;


                // An employee linked to the active customer gets access if either local flag is
                // set. Otherwise only NoAccessShowDialogs grants it, and the own-access-only case
                // returns false right away, with a message when the module is being opened.
                if (isActiveEmployeeConnectedToActiveCustomer)
                    userCanAccessFM = withOpusAccess || NoAccessShowDialogs;
                else
                {
                    userCanAccessFM = NoAccessShowDialogs;
                    if (!userCanAccessFM && withOpusAccess)
                    {
                        if (_openForskrivningsModul)
                        {
                            UserMessage.ShowInformation(Resources.strEprescriptionNotConnectedToActiveEmployeeOnlyOwnAccess);
                        }
                        return false;
                    }
                }
                // From here on the result is the access decision, which replaces the completeness
                // result.
                allDataSet = userCanAccessFM;
            }
            return allDataSet;
        }






        /// <summary>
        /// Shows on the FM notifications button whether anything is waiting: blue text when either
        /// count is positive, black otherwise.
        /// </summary>
        private void SetFMNotificationsButton(int prescriptionMessages, int totalMessages)
        {
            if (prescriptionMessages > 0 || totalMessages > 0)
            {
                _cmdFMNotifications.ForeColor = System.Drawing.Color.Blue;
            }
            else
            {
                _cmdFMNotifications.ForeColor = System.Drawing.Color.Black;
            }

            // The tooltip receives the prescription count and the remaining messages, e.g. 3
            // prescription messages out of 10 in total give the values 3 and 7.
            toolTip.SetToolTip(_cmdFMNotifications, string.Format(Resources.OPUS_cmdFMNotifications_ToolTip, prescriptionMessages, totalMessages - prescriptionMessages));
        }


        private void mnuEreceptNorwayPresInUse_Click(object sender, EventArgs e)
        {
            // Marks this as a user-initiated open, so later checks show their messages instead of
            // failing silently.
            this._openForskrivningsModul = true;

                // A real person patient must be active: ActorID 0 or any non-person actor type
                // stops here with a message.
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == 0 || OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.PersonActor)
                {
                    UserMessage.ShowInformation(Resources.str_Epres_NoPatient_Message);
                    return;
                }

                // Everything below runs only when EprescriptionOKToUse passes.
                if (EprescriptionOKToUse(false))
                {
                    try
                    {
                        // The user dataset holds a "User" table with the role flags and name and
                        // an "ExternalUser" table with the FM login; both are read from their
                        // first row, so each must contain one.
                        DataSet userByIdDs = this._objGlobal.MainWebService.GetUserById(OpusGlobal.Instance().ActiveUser.UserID);
                        bool isPrescriber = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
                        bool isAssistant = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionAssistant"]);
                        string userFullName = OpusConvertDBNull.NullToString(userByIdDs.Tables["User"].Rows[0]["FullName"]);
                        string userName = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Username"]);
                        string password = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Password"]);

                        var helper = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper();
                        // The FM organization supplies the HerId passed to the module together
                        // with the login.
                        var fmOrganization = helper.GetFMOrganization();

                        // This role check only informs; the open request below is still posted
                        // when the user is neither assistant nor prescriber.
                        if (!isAssistant && !isPrescriber)
                        {
                            if (_openForskrivningsModul)
                            {
                                UserMessage.ShowInformation(Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                            }
                        }

                        // The request carries a new controller over a proxy adapter, the active
                        // patient's row, the FM login and the organization's HerId.
                        var args = new OpenEprescriptionNorwayEventArgs
                                       {
                                           EprescriptionController = new EprescriptionController(new ProxyForskrivningsModulAdapter()),
                                           PatientRow = OpusGlobal.Instance().ActiveCustomer.drActor,
                                           UserName = userName,
                                           UserPassword = password,
                                           HerId = fmOrganization.HerId
                                       };

                        // The module is opened by whoever handles this message on the default
                        // queue, not directly from this form.
                        Msg.Instance().PostMessage(this, args, MessageQueues.Default);
                    }
                    catch (Exception err)
                    {
                        // Any failure reading the user data or building the request goes to the
                        // form's common error handler.
                        HandleError(err);
                    }
                }
        }

        #endregion
        #region pasienter

        #region Distrikt

        /// <summary>
        /// When the TreeMenuItem is released
        /// Open the District Module
        /// </summary>
        private void mnuDistrict_Click(object sender, EventArgs e)
        {
            Msg.Instance().PostMessage(this, new OpenDistrictEventArgs(), MessageQueues.Default);
        }

        #endregion

        #region Statistik periodontal BPE

        /// <summary>
        /// When the TreeMenuItem is released
        /// Open the Periodontal Module
        /// </summary>
        private void mnuPerioStatistics_Click(object sender, EventArgs e)
        {
            Msg.Instance().PostMessage(this, new OpenPerioStatisticsEventArgs(), MessageQueues.Default);
        }

        #endregion

        #region Iceland Sjukra

        /// <summary>
        /// When the TreeMenuItem is released
        /// Open the Iceland Sjukra Module
        /// </summary>
        private void mnuIcelandSjukra_Click(object sender, EventArgs e)
        {
            Msg.Instance().PostMessage(this, new OpenIcelandSjukraEventArgs(), MessageQueues.Default);
        }

        #endregion
        #endregion
        #region FÖRSKRIVNING



        #region Receptförteckningar

        #endregion

        #endregion



        #region SKOLTANDVÅRDEN

        #region SV3 undersökningsblankett

        private void mnuExaminationFormSv3_Click(object sender, EventArgs e)
        {
        }

        private void mnuExaminationFormSv3Shm_Click(object sender, EventArgs e)
        {
        }

        #endregion

        #region Child Allowance Report

        #endregion
        #endregion

        #region OPTIN

        private void OptinAutoReading()
        {
            // Builds background-mode settings for the active user, language and classic connection
            // string, then runs the Optin reader. Every exception is swallowed, so a failing read
            // never escapes into the auto-read timer handler, which must still restart its timer.
            try
            {
                Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings settings = new Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings();
                settings.ActiveUserID = _objGlobal.ActiveUser.UserID;
                settings.BackgroundMode = true;
                settings.ConnectionStringClassic = _objGlobal.LoginInfo.ConnectionStringClassic;
                settings.OpusLang = _objGlobal.GetOpusLanguage();

                Rallavik.AutoReader.OptinAutoReader optinAutoReader = new Rallavik.AutoReader.OptinAutoReader();

                optinAutoReader.AutoReading(settings);
            }
            catch
            {
            }
        }
        #endregion OPTIN

        #region General AutoReading

        private void GeneralAutoReading()
        {
            // Same settings as the Optin reader but runs the general auto reader; exceptions are
            // swallowed in the same way.
            try
            {
                Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings settings = new Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings();
                settings.ActiveUserID = _objGlobal.ActiveUser.UserID;
                settings.BackgroundMode = true;
                settings.ConnectionStringClassic = _objGlobal.LoginInfo.ConnectionStringClassic;
                settings.OpusLang = _objGlobal.GetOpusLanguage();

                Rallavik.AutoReader.GeneralAutoReader autoReader = new Rallavik.AutoReader.GeneralAutoReader();

                autoReader.AutoReading(settings);
            }
            catch
            {
            }
        }
        #endregion General AutoReading

        #region Timer2 event for FM Inbox check (only Norway)
        #endregion

        #region Timer event for Economic export/import and credicare automatization
        #endregion

        #region Timer event for AutoReading
        #endregion

        private void UpdateJournal()
        {
            // Re-enters on the UI thread when called from the poller's thread, because opening the
            // dental record touches forms.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate { UpdateJournal(); });
                return;
            }

            try
            {
                OpenDentalRecord();
            }
            catch (Exception err)
            {
                // Failures are shown as the full exception text instead of being rethrown to the
                // poller.
                MessageBox.Show(err.ToString());
            }
        }

        private void pollerController_RecordsAdded(object sender, EventArgs e)
        {
            // New records only trigger a refresh when the Journal form is already open; otherwise
            // nothing is opened.
            Form frmJournal = GetOpenedForm(typeof(Journal));
            if (frmJournal != null)
            {
                UpdateJournal();
            }
        }

        private void mnuPrescriptionLists_Click(object sender, EventArgs e)
        {
            //Open Module Admin - tab BOOKING
            Msg.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.PreblockList), MessageQueues.Default);
            // All open forms are refreshed after the request has been posted.
            RefreshAllForms();
        }

        private void InsertHealthDeclarationAuditRecord(object sender, HealthDeclarationAuditRecordEventArgs e)
        {
            AuditEvent auditEventName;
            // A new declaration logs InsertHealthData, an existing one UpdateHealthData. The record id is
            // HealthId and the severity is Warning.
            if (e.IsNewDeclaration)
            {
                auditEventName = AuditEvent.InsertHealthData;
            }
            else
            {
                auditEventName = AuditEvent.UpdateHealthData;
            }

            // The record ties the active employee, business and patient to the declaration; the
            // second record id is 0 and the type is View.
            _objGlobal.AuditAddRecord(null, new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID,
                                                                   _objGlobal.ActiveBusiness.ActorID,
                                                                   _objGlobal.ActiveCustomer.ActorID,
                                                                   AuditTable.DCHealthDeclaration, e.HealthId, 0,
                                                                   AuditType.View,
                                                                   auditEventName, AuditSeverity.Warning, e.AuditText));
        }

        private void SetEprecsriptionMenus()
        {
            // Menu visibility depends only on the configured country; a country not listed below
            // leaves every menu as it is.
            OpusCountry opusCountry = OpusGlobal.Instance().App.Country;

            if (opusCountry == OpusCountry.Norway)
            {
                // Norway hides the generic create and history menus; the FM menus and the
                // notifications button are shown only for FM users, and for other users they keep
                // their current state.
                mnuCreateEprescription.Visible = false;
                mnuViewEPrescriptionHistory.Visible = false;
                if (_objGlobal.ActiveUser.IsFMUser)
                {
                    mnuEreceptNorwayStartPatient.Visible = true;
                    mnuEreceptNorwayStopPatient.Visible = true;
                    mnuEreceptNorwayPresInUse.Visible = false;
                    mnuEreceptNorwayStartInbox.Visible = false;
                    mnuE_prescription.Visible = true;
                    _cmdFMNotifications.Visible = true;
                }

            }
            else if (opusCountry == OpusCountry.Iceland)
            {
                // Iceland hides every e-prescription menu, including the top-level one.
                mnuCreateEprescription.Visible = false;
                mnuViewEPrescriptionHistory.Visible = false;
                mnuEreceptNorwayStartPatient.Visible = false;
                mnuEreceptNorwayStopPatient.Visible = false;
                mnuEreceptNorwayPresInUse.Visible = false;
                mnuEreceptNorwayStartInbox.Visible = false;
                mnuE_prescription.Visible = false;
            }
            else if (opusCountry == OpusCountry.Italy)
            {
                // Italy shows the start and stop patient items under a visible top-level menu and
                // hides the rest.
                mnuCreateEprescription.Visible = false;
                mnuViewEPrescriptionHistory.Visible = false;
                mnuEreceptNorwayStartPatient.Visible = true;
                mnuEreceptNorwayStopPatient.Visible = true;
                mnuEreceptNorwayPresInUse.Visible = false;
                mnuEreceptNorwayStartInbox.Visible = false;
                mnuE_prescription.Visible = true;
            } 
            else if (opusCountry == OpusCountry.Denmark)
            {
                // Denmark only makes the top-level menu visible and changes none of the other
                // items.
                mnuE_prescription.Visible = true;
            }
        }

        private void AutoReadTimerEventProcessor(Object myObject, EventArgs myEventArgs)
        {
            // Stopped while working so a slow read cannot overlap the next tick.
            _autoReadTimer.Stop();

            // A fresh settings object is read on each tick, so changed settings take effect
            // without a restart.
            OpusSetting opusSetting = new OpusSetting(false);

            // Optin Auto reading
            Object objSettingValue = opusSetting.GetSetting((int)Categories.ReaderOpusMail, (byte)ReaderOpusMail.AutoReadInBackground);
            // A null value means the setting is absent, which skips reading; a non-null value is
            // unboxed as bool.
            if (objSettingValue != null)
            {
                // Background reading runs only when the setting is on and the country is Norway.
                if (((bool)objSettingValue) && OpusGlobal.Instance().App.Country == OpusCountry.Norway)
                {
                    OptinAutoReading();
                }
            }
            // The next interval is taken from the settings on every tick, so the timer is
            // restarted with whatever value is current.
            _autoReadTimer.Interval = this.GetAutoReadingInterval(opusSetting);
            // From Setting
            _autoReadTimer.Start();
        }

        private void mnuChildAllowanceReport_Click(object sender, EventArgs e)
        {
            OpenChildAllowanceReport();
        }

        private void FMInboxUpdateTimerEventProcessor(Object myObject, EventArgs myEventArgs)
        {
            // Without a logged-in user (UserID 0) or for a non-FM user the handler returns before
            // stopping the timer, so the timer keeps ticking and checks again.
            if (_objGlobal.ActiveUser.UserID == 0 || !_objGlobal.ActiveUser.IsFMUser)
            {
                return;
            }
            // Stopped so the web calls below cannot overlap the next tick; it is restarted at the
            // end whatever happens.
            _fmInboxUpdateTimer.Stop();

            int prescriptionMessages = 0;
            int totalMessages = 0;

            try
            {
                // The organization's HerId is part of the cache key for the stored FM login.
                var fmOrganization = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper().GetFMOrganization();

                // With no HerId the stored login is left as it is and may still be used below.
                if (!String.IsNullOrEmpty(fmOrganization.HerId))
                {
                    // The login is fetched again only when the active employee or the HerId
                    // changed since the last fetch; e.g. switching from employee 12 to 15 triggers
                    // one lookup, later ticks reuse the stored values.
                    if (_fmInboxUserId != this._objGlobal.ActiveEmployee.ActorID || _fmHerId != fmOrganization.HerId)
                    {
                        String epresUserName = this._objGlobal.ActiveEmployee.drActor["EPrescriptionUsername"].ToString();

                        DataSet dsUser = this._objGlobal.MainWebService.GetUserByName(epresUserName, "");

                        // When the lookup finds no external user the previous login and key stay
                        // stored.
                        if (dsUser.Tables["ExternalUser"].Rows.Count > 0)
                        {
                            _fmInboxUsername = dsUser.Tables["ExternalUser"].Rows[0]["Username"].ToString();
                            _fmInboxPassword = dsUser.Tables["ExternalUser"].Rows[0]["Password"].ToString();
                            _fmInboxUserId = this._objGlobal.ActiveEmployee.ActorID;
                            _fmHerId = fmOrganization.HerId;
                        }
                    }
                }

                // Counting needs a complete stored login and HerId; otherwise both counts stay 0.
                if (!string.IsNullOrWhiteSpace(_fmInboxUsername) && !String.IsNullOrWhiteSpace(_fmInboxPassword) && !string.IsNullOrWhiteSpace(_fmHerId))
                {
                    var eprHelper = new OPUS.UI.Main.Helper.EPrescriptionNorwayHelper(_fmInboxUsername, _fmInboxPassword, _fmHerId);

                    // The counts are asked for only when the FM API answers; otherwise the button
                    // shows zero.
                    if (eprHelper.IsFMApiAvailable())
                    {
                        var numberOfNotifications = eprHelper.GetNumberOfNotifications();
                        prescriptionMessages = numberOfNotifications.Item1;
                        totalMessages = numberOfNotifications.Item2;
                    }
                }
            }
            catch
            {
                // Ignore - timer will start again next time

            }

            // Runs after any failure too, so the button falls back to black with zero counts when
            // the check failed before counting.
            SetFMNotificationsButton(prescriptionMessages, totalMessages);

            // Restarted here so the next check happens even after an error.
            _fmInboxUpdateTimer.Start();
        }

        private void EconomicTimerEventProcessor(Object myObject, EventArgs myEventArgs)
        {

            // Stopped while the Credicare work runs so ticks cannot overlap.
            _economicExportImportTimer.Stop();

            CredicareTimerEventProcessor();

            // The interval is in milliseconds, so 7200000 schedules the next run two hours later
            // regardless of the interval used for the first tick.
            _economicExportImportTimer.Interval = 7200000;
            _economicExportImportTimer.Start();
        }



        /// <summary>
        /// Opens the active patient in FM (or, in background use, reads prescriptions in use) and
        /// keeps a poller running while FM reports success. Called again by
        /// EprescriptionCloseAndRelaunch after FM has been closed.
        /// </summary>
        private void EprescriptionNorwayStartPolling()
        {
            // Stops at once when CanContinuePolling refuses.
            if (!CanContinuePolling())
                return;

            DataSet employeeInfoDs = null;
            // Role flags and the FM login come from the user's "User" and "ExternalUser" tables,
            // each read from its first row.
            DataSet userByIdDs = this._objGlobal.MainWebService.GetUserById(_objGlobal.ActiveUser.UserID);
            bool isPrescriber = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
            bool isAssistant = OpusConvertDBNull.NullToBool(userByIdDs.Tables["User"].Rows[0]["EprescriptionAssistant"]);
            string userFullName = OpusConvertDBNull.NullToString(userByIdDs.Tables["User"].Rows[0]["FullName"]);

            string userName = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Username"]);
            string password = OpusConvertDBNull.NullToString(userByIdDs.Tables["ExternalUser"].Rows[0]["Password"]);

            var helper = new OPUS.UI.Main.Helper.EPrescriptionNorwayFMHelper();
            var fmOrganization = helper.GetFMOrganization();

            // The assistant role wins when both flags are set: an assistant uses the active
            // employee's data, a prescriber the employee linked to the user.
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
                // Users with neither role are told so only when the module is being opened;
                // background calls just return.
                if (_openForskrivningsModul)
                {
                    UserMessage.ShowInformation(Resources.ePrescription_Assistant_Or_Prescriber_Not_Added);
                }
                return;
            }

            // The employee's e-prescription username is sent to FM to identify the assistant or
            // prescriber; it stays empty when no employee data was loaded.
            string assistantOrPrescriberId = "";
            if (employeeInfoDs != null)
            {
                assistantOrPrescriberId = OpusConvertDBNull.NullToString(employeeInfoDs.Tables[0].Rows[0]["EPrescriptionUsername"]);
            }

            // Missing employee data ends the start here; the validation decides itself whether to
            // show a message.
            if (!ValidateEmployeeInformationForEPrescription(employeeInfoDs))
            {
                return;
            }
            // FM needs both the organization's HerId and ReshId; a blank value stops with a
            // warning.
            if (string.IsNullOrWhiteSpace(fmOrganization.HerId) || string.IsNullOrWhiteSpace(fmOrganization.ReshId))
            {
                UserMessage.ShowWarning(Resources.EPrescription_HerIdOrOrgNrMissing);
                return;
            }

            try
            {
                OPUS.BusinessLogic.Entities.Eprescription.Response response = new OPUS.BusinessLogic.Entities.Eprescription.Response();

                // The poller is bound to the active patient row, user id, FM login and HerId as
                // they are at this moment.
                var poll = new Rallavik.ERecept.Polling.Polling(new ReadLastVibCaveUpdatePoller(
                    this._objGlobal.ActiveCustomer.drActor,
                    this._objGlobal.ActiveUser.UserID,
                    userName,
                    password,
                    fmOrganization.HerId));

                // Polling errors are passed to EprescriptionErrorAction.
                poll.SubscribeForErrorUpdates(EprescriptionErrorAction);

                // A new controller is built only when none exists or the existing one has stopped;
                // a running controller is reused and keeps the patient and user it was built with.
                if (_pollerController == null || !_pollerController.IsPolling)
                {
                    _pollerController = new EprescriptionPollerController(
                        poll,
                        new ProxyForskrivningsModulAdapter(),
                        _objGlobal.ActiveEmployee.ELID,
                        _objGlobal.ActiveBusiness.BLID,
                        _objGlobal.ActiveCustomer.ActorID,
                        _objGlobal.ActiveEmployee.ActorID,
                        _objGlobal.ActiveUser.UserID);
                    // Handlers are attached only to a newly built controller, so each controller
                    // gets a single set of subscriptions.
                    _pollerController.RecordsAdded += new EventHandler<EventArgs>(pollerController_RecordsAdded);
                    _pollerController.InsertHealthDeclarationAuditRecord += InsertHealthDeclarationAuditRecord;
                    _pollerController.InsertEPrescriptionAuditRecord += InsertEPrescriptionAuditRecord;
                    _pollerController.ExternalCaveUpdated += ExternalCaveUpdated;
                    _pollerController.ExternalCaveUpdating += ExternalCaveUpdating;
                }

                // An interactive open starts the patient in FM; otherwise only the prescriptions
                // in use are read.
                if (this._openForskrivningsModul)
                {
                    response = _ePrescriptionController.StartPasientAdvanced(_objGlobal.ActiveCustomer.drActor, employeeInfoDs.Tables[0].Rows[0], userName, password, assistantOrPrescriberId, isPrescriber, userFullName, fmOrganization);
                    if (response.ReturnCode == EprescriptionErrorCode.Success)
                    {
                        // The first running FM client process found is registered as a child
                        // process; none running is allowed.
                        Process[] fmProcesses = Process.GetProcessesByName("FM.Client.App");
                        if (fmProcesses.Length != 0)
                        {
                            ChildProcessTracker.AddProcess(fmProcesses[0]);
                        }
                        // Records which patient FM was opened for.
                        OpusGlobal.Instance().FMPatientId = _objGlobal.ActiveCustomer.ActorID;

                        //Audit-start of FM
                        string comment = "FM opened patient " + _objGlobal.ActiveCustomer.ActorID.ToString();
                        // The FM start is audited as a system event with record id 0 and the
                        // patient id in the comment.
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
                    // Background path: reads prescriptions in use with the same login and HerId
                    // and shows no FM window.
                    response = _ePrescriptionController.ReadPrescriptionsInUse(_objGlobal.ActiveCustomer.drActor,
                                                                               userName,
                                                                               password,
                                                                               fmOrganization.HerId);
                }

                // Success starts polling if it is not already running; failure stops any running
                // poll, so a broken FM session is not polled.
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

                    // Failures are explained to the user only on an interactive open; background
                    // failures stay silent.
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

        /// <summary>
        /// Turns a prescription registered in FM into an audit entry for the active patient,
        /// choosing the event and comment from the registration type and draft flag.
        /// </summary>
        private void InsertEPrescriptionAuditRecord(object sender, EPrescriptionAuditRecordEventArgs e)
        {
            AuditEvent auditEventName;
            String comment = "";
            bool isDraft = false;
            // A null Draft value counts as not a draft.
            if (e.PrescriptionItem.Draft.HasValue)
            {
                isDraft = e.PrescriptionItem.Draft.Value;
            }

            // Sent, printed and discontinued registrations ignore the draft flag; the other four
            // choose a draft or registered event.
            switch (e.PrescriptionItem.RegistrationType)
            {
                // No registration type and any unlisted type write no audit record.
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
            // The patient id is appended, e.g. a sent prescription for patient 4711 gives
            // "E-prescription sent patient 4711".
            comment = comment + " patient " + _objGlobal.ActiveCustomer.ActorID;

            // Uses the record id supplied by the event, with severity Info and type View.
            _objGlobal.AuditAddRecord(null, new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID,
                                                                   _objGlobal.ActiveBusiness.ActorID,
                                                                   _objGlobal.ActiveCustomer.ActorID,
                                                                   AuditTable.EPrescriptionRegister,
                                                                   e.RecordID, 0,
                                                                   AuditType.View,
                                                                   auditEventName, AuditSeverity.Info, comment));
        }

        /// <summary>
        /// Explains a failed FM response to the user; only called on interactive opens.
        /// </summary>
        private void HandleEPrescriptionResponse(Response response, string fmUserName)
        {
            // When the message service cannot be reached the user is offered a restart of FM;
            // answering Yes closes and relaunches it, any other answer does nothing.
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

                // The raw return code picks the message, because these cases are told apart by
                // number rather than by the mapped error code.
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

                        // Any other code shows a text prefix, the raw code and two line breaks
                        // before the detail text.
                        message = "Feilkode " + response.RawReturnCode + ":" + Environment.NewLine + Environment.NewLine;

                        // The user-facing ErrorMessage is preferred; the internal message is used
                        // only when it is blank, e.g. raw code 5 with an empty ErrorMessage shows
                        // the internal message.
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

        private void EprescriptionCloseAndRelaunch()
        {
            ExternalServiceUser user;
            // Closes FM; the out value names the FM user involved, if any.
            Response response = _ePrescriptionController.CloseFM(out user);
            if (response.ReturnCode != EprescriptionErrorCode.Success)
            {
                string username = "";
                // The username is included in the error text only when CloseFM returned a user.
                if (user != null)
                    username = user.UserName;

                UserMessage.ShowInformation(EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, username));
            }

            // The relaunch goes on even when closing failed, marked as interactive so validation
            // messages appear.
            this._openForskrivningsModul = true;
            if (EprescriptionOKToUse(false))
            {
                // Reopens the active patient in FM through the normal start path, reusing or
                // rebuilding the poller.
                EprescriptionNorwayStartPolling();
            }
        }

        /// <summary>
        /// Opens the FM inbox for the active user after the same role lookup and employee checks as
        /// a patient start, but without the HerId and ReshId check and without starting a poller.
        /// </summary>
        private void EreceptNorwayStartInbox()
        {
            // Marked as interactive so role and validation problems are shown.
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

                    // As in the patient start, the assistant role wins and selects the active
                    // employee; a prescriber uses the user's linked employee.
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

                    if (!ValidateEmployeeInformationForEPrescription(employeeInfoDs))
                    {
                        return;
                    }

                    // Only a failed start is reported, through the same response handling as a
                    // patient start.
                    Response response = _ePrescriptionController.StartInboxAdvanced(userName, password, employeeInfoDs.Tables[0].Rows[0], isPrescriber, userFullName, fmOrganization);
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

        /// <summary>
        /// The menu item only delegates; the inbox logic lives in EreceptNorwayStartInbox.
        /// </summary>
        private void mnuEreceptNorwayStartInbox_Click(object sender, EventArgs e)
        {
            EreceptNorwayStartInbox();
        }
    }
}
