/*
 * Reacts to changes of the active customer, employee, team and office, and runs checks before a
 * customer change. Before a customer switch, the Finnish e-prescription and e-archive checks can
 * veto it by setting Cancel on the CancelEventArgs. After a switch, the customer handler resets
 * the per-patient warning flags and refreshes customer data and menus. It then applies permissions
 * by actor type, updates the dental info link and offers to import a pending internet
 * registration. The employee handlers fill event args from dialogs, or cancel them, and keep the
 * employee combo box in step with the active employee.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Net.NetworkInformation;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {

        /// <summary>
        /// Runs near the end of the active-customer handler, after permissions for the new customer
        /// have been applied.
        /// </summary>
        private void RefreshEPrescriptionAfterActiveCustomerChanged()
        {
            RaiseEprescriptionNorwayPollingInfoChanged();
        }

        public void AskLoginQuestionToEPrescriptionFinland(string question)
        {
        }

        private void LoginToEPrescriptionFinland()
        {
        }






        
        

        



        private void OpusGlobal_FKCheckPatient(object sender, EventArgs e)
        {
        }

        private void DoCheckPatient()
        {
        }


        /// <summary>
        /// Acts only for patients who count as adults under the application's country rule. It
        /// revokes access when either guardian is linked (ID above zero), still has access and has
        /// not yet had access updated.
        /// </summary>
        private void CheckForGuardianAccessUpdate(Patient patient)
        {
            if (General.Functions.IsAdult(patient.BirthDate, OpusGlobal.Instance().App.Country))
            {
                if ((patient.Guardian1ActorID > 0 && !patient.Guardian1AccessUpdated && patient.Guardian1HasAccess)
                    || (patient.Guardian2ActorID > 0 && !patient.Guardian2AccessUpdated && patient.Guardian2HasAccess))
                {
                    // Revokes access for every linked guardian, including one whose access was
                    // already updated, not only the guardian that met the condition.
                    RevokeGuardianAccess(patient);
                }
            }
        }

        /// <summary>
        /// Calls the controller once per guardian slot whose actor ID is above zero, so a patient
        /// without guardians causes no calls.
        /// </summary>
        private void RevokeGuardianAccess(Patient patient)
        {
            PatientController controller = new PatientController();

            if (patient.Guardian1ActorID > 0)
            {
                controller.RevokeGuardianAccess(patient.ActorID, patient.Guardian1ActorID);
            }

            if (patient.Guardian2ActorID > 0)
            {
                controller.RevokeGuardianAccess(patient.ActorID, patient.Guardian2ActorID);
            }


        }

        /// <summary>
        /// Unlike revocation, this passes only the guardian's actor ID to the controller, not the
        /// patient's.
        /// </summary>
        private void RemoveGuardians(Patient patient)
        {
            PatientController controller = new PatientController();
            if (patient.Guardian1ActorID > 0)
            {
                controller.RemoveOneGuardian(patient.Guardian1ActorID);
            }
            if (patient.Guardian2ActorID > 0)
            {
                controller.RemoveOneGuardian(patient.Guardian2ActorID);
            }
        }
        /// <summary>
        /// Setting e.Cancel in the called method vetoes the change of active customer.
        /// </summary>
        private void OpusGlobal_OkToChangeActiveCustomer(object sender, CancelEventArgs e)
        {
            DoEraChecksBeforeChangeOfCustomer(sender, e, Main.Properties.Resources.FinnishEPrescription_QuestionUnsentPrescriptionsWhenChangePatient,
                "The latest sync with e-archive had errors. Do you want to close the eRA window anyway?");
        }

        /// <summary>
        /// Does nothing when no Finnish e-prescription controller exists, so the change goes ahead.
        /// The question texts are parameters, so each caller supplies its own wording.
        /// </summary>
        public void DoEraChecksBeforeChangeOfCustomer(object sender, CancelEventArgs e, string questionUnsentPrescriptions, string questionForSyncError)
        {
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    // Unsent prescriptions matter only while logged in. With none pending, the
                    // method goes straight to the e-archive step.
                    if (_finnishEPrescriptionController.GetUnsentPrescriptionCount() > 0)
                    {
                        if (DialogResult.Yes == UserMessage.ShowQuestion(this, questionUnsentPrescriptions))
                        {
                            // Answering Yes closes or ends the current session, and the change
                            // continues to the e-archive step below.
                            _finnishEPrescriptionController.CloseOrKillCurrentSession(409);
                        }
                        else
                        {
                            _finnishEPrescriptionController.ShowUnlockScreenIfLockedSession();
                            // Answering No cancels the change and returns, so the e-archive sync
                            // below is skipped.
                            e.Cancel = true;
                            return;
                        }
                    }
                }

                // When e-archive work is not possible, only the session parameters are reset and
                // no sync runs.
                if (_finnishEPrescriptionController.IsEArchiveOperationsPossible())
                {
                    DoSyncWithEArchiveBeforeActorChange(sender, e, questionForSyncError);
                }
                else
                {
                    OPUS.UI.Main.EArchiveFunctions.Instance().ResetSessionParameters();
                }
            }
        }

        /// <summary>
        /// Runs the e-archive sync synchronously on the calling thread, then turns its result into
        /// a decision to allow or cancel the actor change.
        /// </summary>
        private void DoSyncWithEArchiveBeforeActorChange(object sender, CancelEventArgs e, string question)
        {
            int countRetries = 0;
            OPUS.UI.Main.EArchiveFunctions eArchiveFunctions = OPUS.UI.Main.EArchiveFunctions.Instance();

            // Waiting for possible already running background-worker
            Cursor.Current = Cursors.WaitCursor;
            // Polls every 2 seconds, for at most 30 tries (about 60 seconds). After that it
            // carries on even if a sync is still running.
            while (eArchiveFunctions.IsSyncronizing && countRetries < 30)
            {
                System.Threading.Thread.Sleep(2000);
                countRetries++;
            }

            // The argument is passed as is to the DoWork handler. Result is preset so the handler
            // can fill it in, and the cast below relies on it staying an EArchiveWorkResult.
            DoWorkEventArgs _args = new DoWorkEventArgs(2);
            _args.Result = new EArchiveWorkResult();
            BackgroundTask_SyncEArchive_DoWork(sender, _args);
            Cursor.Current = Cursors.Default;

            // background worker handling result
            EArchiveWorkResult result = (EArchiveWorkResult)_args.Result;

            // When the worker asks for no change, the change is cancelled without a question.
            if (result.DoNotChangeActorOrView)
            {
                e.Cancel = true;
            }
            else
            {
                // A failed sync (a result that is false) asks the user. Yes resets the session and
                // allows the change, No cancels it. With no result at all, the change goes ahead.
                if (result.HasResult && !result.Result)
                {
                    if (UserMessage.ShowQuestion(question) == DialogResult.Yes)
                    {
                        eArchiveFunctions.ResetSessionParameters();
                    }
                    else
                    {
                        e.Cancel = true;
                    }
                }
            }
        }



        private void OpusGlobal_OKToChangeActiveEmployee(object sender, OpusEmployeeBusinessTeamEventArgs e)
        {
        }

        /// <summary>
        /// Exceptions go to HandleError instead of back to whatever raised the event.
        /// </summary>
        private void OpusGlobal_ActiveTeamChanged(object sender, EventArgs e)
        {
            try
            {
                SetTeamFooter();
                
            }

            catch (Exception ex)
            {
                HandleError(ex);
            }
        }





        private void RefreshEPrescriptionAfterActiveEmployeeChanged()
        {
            RaiseEprescriptionNorwayPollingInfoChanged();
        }

        /// <summary>
        /// When the employee belongs to several teams or businesses, the user picks one. OK writes
        /// the choice into the event args, and any other result cancels.
        /// </summary>
        private void OpusGlobal_ActiveEmployeeLinkedToManyTeamsBusinesses(object sender, OpusEmployeeBusinessTeamEventArgs e)
        {
            int activeOfficeID = _objGlobal.ActiveOffice.OfficeID;
            SelectTeamAndBusinessUI selectTeamAndBusinessUI = new SelectTeamAndBusinessUI(e.EmployeeID, activeOfficeID);
            if (selectTeamAndBusinessUI.Display() == DialogResult.OK)
            {
                e.BusinessID = selectTeamAndBusinessUI.SelectedBusinessID;
                e.TeamID = selectTeamAndBusinessUI.SelectedTeamID;
            }
            else
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Binds the patient command and the registry card menu to Create on the Actor entity, and
        /// leaves the patient menu unbound. Compare ApplyHomeActorPermissions, which ties the
        /// patient menu to DeleteItem.
        /// </summary>
        private void ApplyDefaultActorPermissions()
        {
            permissionProvider.SetEntity(_cmdPatient, Entity.Actor);
            permissionProvider.SetPermission(_cmdPatient, Permission.Create);
            permissionProvider.SetState(_cmdPatient, true);

            permissionProvider.SetEntity(mnuRegCard, Entity.Actor);
            permissionProvider.SetPermission(mnuRegCard, Permission.Create);
            permissionProvider.SetState(mnuRegCard, true);

            permissionProvider.SetEntity(mnuPatient, Entity.Undefined);
            permissionProvider.SetPermission(mnuPatient, Permission.Undefined);
            permissionProvider.SetState(mnuPatient, true);

            permissionProvider.ApplyPermissions();

            // Set after ApplyPermissions, so the patient menu is enabled when this method returns.
            mnuPatient.Enabled = true;

        }

        /// <summary>
        /// Lets the user link the employee to a business. An employee ID of zero or less cancels at
        /// once. If an exception occurs, it is handled and e.Cancel is left unchanged.
        /// </summary>
        private void OpusGlobal_ActiveEmployeeNotLinkedToBusiness(object sender, OpusEmployeeBusinessTeamEventArgs e)
        {
            try
            {
                int employeeId = e.EmployeeID;
                if (employeeId > 0)
                {
                    UserMessage.ShowInformation(this, Properties.Resources.OPUS_msgConnectEmployeeBusiness_Text);

                    frmEmployee dialog = JoinEPrescriptionNorway(new frmEmployee(employeeId));
                    dialog.SetBusinessOnly = true;
                    DialogResult result = dialog.ShowDialog(this);
                    // Read whatever the dialog result is, but used only after OK.
                    List<int> businessIDs = dialog.GetBusinessIDs();
                    if (result == DialogResult.OK)
                    {
                        // Only exactly one business is written back. With OK and zero or several
                        // businesses, BusinessID keeps its incoming value while the change still
                        // proceeds.
                        if (businessIDs.Count == 1)
                        {
                            e.BusinessID = businessIDs[0];
                        }

                        e.Cancel = false;
                    }
                    else
                    {
                        // Cancelling the dialog clears BusinessID and vetoes the change.
                        e.BusinessID = 0;
                        e.Cancel = true;
                    }
                }
                else
                {
                    e.Cancel = true;
                }
            }
            catch (Exception exception)
            {
                HandleError(exception);
            }
        }

        private void OpusGlobal_ActiveOfficeChanged(object sender, EventArgs e)
        {
            try
            {
                RefreshActiveOfficeData();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
         }

        /// <summary>
        /// Brings the combo box back in line with the active employee. For example, if the combo
        /// shows actor 12 and the active employee is 15, the selector is refilled for the active
        /// business, 15 is selected and e-prescription info is refreshed.
        /// </summary>
        private void OpusGlobal_ActiveEmployeeChanged(object sender, EventArgs e)
        {
            try
            {
                // in certain situations the trigger DataBinding through web serivce is called before the changes has been saved on e.g blmEmployee.SetUsers or blmEmployee.UpdatePreferences (that are called when the event EmployeeSaved is fired)
                // Catch the cases here when employeeActorID in Opusglobal is not equal to the employeeActorId in ultracboEmployees

                if (cboEmployee.SelectedValue != null)
                {
                    // Assumes SelectedValue holds an int actor ID, and the cast fails otherwise.
                    if ((int)cboEmployee.SelectedValue != _objGlobal.ActiveEmployee.ActorID)
                    {
                        int currentActorID = _objGlobal.ActiveEmployee.ActorID;
                        if (currentActorID != 0)
                        {
                            int businessID = _objGlobal.ActiveBusiness.ActorID;

                            FillEmployeeSelector(businessID, false, false);
                            // Sets _loadingData while the selection is changed in code, then
                            // restores its previous value rather than clearing it, so an outer
                            // load keeps its flag.
                            bool loadingData = _loadingData;
                            _loadingData = true;
                            cboEmployee.SelectedValue = currentActorID;
                            _loadingData = loadingData;
                        }
                        else
                        {
                            bool loadingData = _loadingData;
                            _loadingData = true;
                            cboEmployee.SelectedIndex = -1;
                            _loadingData = loadingData;
                            // Clears the text after the flag is restored, because resetting the
                            // index alone may leave text in the combo.
                            cboEmployee.Text = "";
                        }

                    }

                    // E-prescription info is refreshed only here. When the combo had no selection,
                    // the branch below refills it without a refresh.
                    if (_objGlobal.ActiveEmployee.ActorID != 0)
                    {
                        RefreshEPrescriptionAfterActiveEmployeeChanged();
                    }
                }
                else
                {
                    int currentActorID = _objGlobal.ActiveEmployee.ActorID;
                    if (currentActorID != 0)
                    {
                        int businessID = _objGlobal.ActiveBusiness.ActorID;

                        FillEmployeeSelector(businessID, false, false);
                        bool loadingData = _loadingData;
                        _loadingData = true;
                        cboEmployee.SelectedValue = currentActorID;
                        _loadingData = loadingData;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Looks up a pending internet booking registration that matches the active customer's
        /// details. When one is found, it is deleted after handling, whether it was imported,
        /// declined, identical or blocked.
        /// </summary>
        private void HandleInternetRegistration(OpusGlobal opusGlobal)
        {
            InternetBookingPatientInfoAccessor _internetBookingPatientInfo = new InternetBookingPatientInfoAccessor(opusGlobal.App.Country);

            String patientId = opusGlobal.ActiveCustomer.DisplayedPersonalNo;
            Customer customer = opusGlobal.ActiveCustomer;
            InternetPatientSearchCriteria patientCriteria = new InternetPatientSearchCriteria
            {
                BirthDate = customer.BirthDate,
                ExtraDigits = customer.PersonalNo,
                FirstName = customer.FirstName,
                LastName = customer.LastName,
                Email = customer.Email,
                Address1 = customer.Address1,
                Address2 = customer.Address2,
                PostalCode = customer.PostalCode,
                MobilePhoneNumber = customer.PhoneMobile,
                DisplayedPersonalNumber = customer.DisplayedPersonalNo
            };

            InternetPatientRegistration patientRegistration = _internetBookingPatientInfo.GetRegistration(patientCriteria);
            if (patientRegistration != null)
            {
                if (IsInternetRegistrationDifferent(patientRegistration, opusGlobal.ActiveCustomer))
                {
                    // For a customer with address protection, the registration is deleted without
                    // offering an import, and the method returns.
                    if (AddressProtection.HasAddressProtection(opusGlobal.ActiveCustomer.AddressProtection))
                    {
                        _internetBookingPatientInfo.DeleteRegistration(patientRegistration.PatientId);

                        return;
                    }

                    if (ConfirmRegisterCardImport(patientRegistration, opusGlobal.ActiveCustomer, opusGlobal))
                    {
                        UpdateRegistryCard(patientRegistration, opusGlobal.ActiveCustomer.ActorID, opusGlobal.ActiveUser.UserID, opusGlobal);

                        // Reloads the active customer so the imported registry card data is shown.
                        opusGlobal.RefreshActiveCustomer(this);
                    }
                }

                // Deleting here ensures the same registration is handled only once.
                _internetBookingPatientInfo.DeleteRegistration(patientRegistration.PatientId);
            }
        }

        /// <summary>
        /// Home actors get patient-entity permissions: Create for the patient command and the
        /// registry card menu, and DeleteItem for the patient menu.
        /// </summary>
        private void ApplyHomeActorPermissions()
        {
            permissionProvider.SetEntity(_cmdPatient, Entity.Patient);
            permissionProvider.SetPermission(_cmdPatient, Permission.Create);
            permissionProvider.SetState(_cmdPatient, true);

            permissionProvider.SetEntity(mnuRegCard, Entity.Patient);
            permissionProvider.SetPermission(mnuRegCard, Permission.Create);
            permissionProvider.SetState(mnuRegCard, true);

            permissionProvider.SetEntity(mnuPatient, Entity.Patient);
            permissionProvider.SetPermission(mnuPatient, Permission.DeleteItem);
            permissionProvider.SetState(mnuPatient, true);
            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Steps run in order and share one try block, so an exception in any step skips all later
        /// steps, such as permissions or the dental info update.
        /// </summary>
        private void OpusGlobal_ActiveCustomerChanged(object sender, OpusCustomerChangedEventArgs e)
        {
            try
            {
                PerformanceLogger.Instance.LogPerformance("OpusGlobal_ActiveCustomerChanged",
                    "Called", "OpusGlobal_ActiveCustomerChanged");
                // All per-patient warning and waiting flags are reset first, so warnings already
                // shown for the previous patient can fire again for the new one.
                _patientClassWarningExecutedForActivePatient = false;
                _patientClass67WarningExecutedForActivePatient = false;
                _healthWarningExecutedForActivePatient = false;
                _AlertActiveProviderExecutedForActivePatient = false;
                _dentalRecordWaitingEventsHealth = false;
                _dentalRecordWaitingAlertActiveProvider = false;
                _dentalRecordWaitingEventsPatientClass = false;
                _dentalRecordWaitingEventsPatientClass67 = false;
                _xrayWarningExecutedForActivePatient = false;
                _dentalRecordWaitingEventsXray = false;

                PerformanceLogger.Instance.LogPerformance("OpusGlobal_ActiveCustomerChanged",
                    "ChangeActiveCustomer", "OpusGlobal_ActiveCustomerChanged");
                ChangeActiveCustomer();

                PerformanceLogger.Instance.LogPerformance("OpusGlobal_ActiveCustomerChanged",
                    "RefreshActiveCustomerData", "OpusGlobal_ActiveCustomerChanged");
                RefreshActiveCustomerData(e.V8CustomerChange, true);


                RefreshCustomerMenu();

                // Patients first go through PatientActivated and then get default permissions.
                // Home actors get home permissions, and every other type gets the defaults.
                switch (_objGlobal.ActiveCustomer.ActorType)
                {
                    case ActorType.Patient:
                        PatientActivated(e.V8CustomerChange);
                        ApplyDefaultActorPermissions();
                        break;
                    case ActorType.Home:
                        ApplyHomeActorPermissions();
                        break;
                    default:
                        ApplyDefaultActorPermissions();
                        break;
                }
                RefreshEPrescriptionAfterActiveCustomerChanged();

                // The dental info link is optional. When it exists, it selects patients by
                // displayed name and deselects for any other actor type.
                if (_dentalInfoController != null)
                {
                    if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                    {
                        _dentalInfoController.SelectPatient(_objGlobal.ActiveCustomer.DisplayedName);
                    }
                    else
                    {
                        _dentalInfoController.DeselectPatient();
                    }
                }

                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {

                    HandleInternetRegistration(_objGlobal);

                }

                // The invoice button is adjusted only when the application country is Sweden.
                if (_objGlobal.App.Country == OpusCountry.Sweden)
                {
                    ModifyInvoiceButtonForOptin();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Runs only for the Patient actor type. It switches imaging, may offer the remember notes,
        /// and warns when the county-paid fees near or pass the limit.
        /// </summary>
        private void PatientActivated(bool v8CustomerChange)
        {
            ChangePatientImaging();

            // Notes are offered only when the change is not a V8 customer change. A popup flag on
            // the customer or the general setting then decides whether to ask.
            if (OpusGlobal.Instance().ActiveCustomer.HasRememberNotes && !v8CustomerChange)
            {
                // The setting value is cast to bool and throws if it is missing or of another
                // type.
                bool askAutomaticallyWhenChangePatient = (bool)new SettingController().GetSetting(9000, 18);
                if (OpusGlobal.Instance().ActiveCustomer.PopupRememberNotes || askAutomaticallyWhenChangePatient)
                {
                    if (DialogResult.Yes == UserMessage.ShowWarningQuestion(Properties.Resources.frmOpus_ImportantNoteRegisteredOnPatient))
                    {
                        OpenPatientNotepad();
                    }
                }

            }

            // The cast with as succeeds because the caller invokes this only for
            // ActorType.Patient. For another actor, patient would be null.
            Patient patient = OpusGlobal.Instance().ActiveCustomer as Patient;

            if (patient.ConnectedToCounty)
            {
                DateTime fromDate = DateTime.MinValue;
                double fee = 0.0;

                // Period start 1 counts fees from January 1 of the current year, and 2 counts from
                // the examination date. Any other value leaves fromDate at MinValue, and no fee
                // check runs.
                if (patient.CountySetting.PeriodStart == 1)
                {
                    fromDate = new DateTime(DateTime.Now.Year, 1, 1);
                }
                else if (patient.CountySetting.PeriodStart == 2)
                {
                    fromDate = patient.ExaminationDate;
                }

                if (fromDate != DateTime.MinValue)
                {
                    fee = new PatientController().CalculateEarnedFees(patient.ActorID, fromDate);

                    // A warning level of zero turns the warning off.
                    if (fee >= patient.CountySetting.WarningLevel && patient.CountySetting.WarningLevel != 0)
                    {
                        // Example: with an assessment level of 5000, a warning level of 4000 and a
                        // fee of 4200, 800 remains and is shown. With a fee of 5300, the result is
                        // -300, shown as 300 over the limit.
                        double remainingAmount = patient.CountySetting.PreliminaryAssessmentLevel - fee;

                        if (remainingAmount > 0.0)
                        {
                            UserMessage.ShowWarning(string.Format(Properties.Resources.frmOPUS_msgPatientFeeLargerThenWarningLevel, remainingAmount));
                        }
                        else
                        {
                            UserMessage.ShowWarning(string.Format(Properties.Resources.frmOPUS_msgPatientFeeLargerThenPreliminaryAssessmentLevel, remainingAmount * -1));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Builds the patient identity that is passed on. A personal number counts as valid only
        /// when it is exactly 11 characters long.
        /// </summary>
        private PatientSelection CreatePatientSelectionInfo(Customer selectedCustomer)
        {
            PatientSelection result = new PatientSelection
            {
                IdType = IdentificationType.Permanent,
                PersonalNumber = selectedCustomer.DisplayedPersonalNo,
                FirstName = selectedCustomer.FirstName,
                LastName = selectedCustomer.LastName,
                PmsId = selectedCustomer.ActorID,
                BirthDate = selectedCustomer.BirthDate,
                HasValidId = true
            };

            if (string.IsNullOrWhiteSpace(result.PersonalNumber) || result.PersonalNumber.Length != 11)
            {
                // Falls back to birth date and sex. Sex 1 maps to male, and any other positive
                // value to female. Without a birth date or with sex 0, HasValidId stays false and
                // IdType stays Permanent.
                result.HasValidId = false;

                DateTime birthDate = selectedCustomer.BirthDate;
                int sex = selectedCustomer.Sex;
                if (birthDate > DateTime.MinValue && sex > 0)
                {
                    result.IdType = IdentificationType.None;
                    result.BirthDate = birthDate;
                    result.Gender = sex == 1 ? "male" : "female";
                    result.HasValidId = true;
                }
            }

            return result;    
        }
    }

}
