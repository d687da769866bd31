// Members of frmOPUS.10.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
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
        // waits for: The name 'RefreshCustomerMenu' does not exist in the current context
        private void OpusGlobal_ActiveCustomerChanged(object sender, OpusCustomerChangedEventArgs e)
        {
            try
            {
                PerformanceLogger.Instance.LogPerformance("OpusGlobal_ActiveCustomerChanged",
                    "Called", "OpusGlobal_ActiveCustomerChanged");
                // All per-patient warning flags are cleared first so the warnings for the new
                // patient fire again; they must be reset before the refresh calls below, which may
                // raise them.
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

                // Patient actors get the default permissions after PatientActivated, so any
                // dialogs there run before menus are re-enabled.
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

                if (_dentalInfoController != null)
                {
                    if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                    {
                        _dentalInfoController.SelectPatient(((MainActor)_objGlobal.ActiveCustomer).DisplayedName);
                    }
                    else
                    {
                        _dentalInfoController.DeselectPatient();
                    }
                }

                // Import of online registration runs after everything else is refreshed, since
                // accepting it calls RefreshActiveCustomer.
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {

                    HandleInternetRegistration(_objGlobal);

                }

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

        // waits for: 'IdentificationType' does not contain a definition for 'SSN'
        private PatientSelection CreatePatientSelectionInfo(Customer selectedCustomer)
        {
            PatientSelection result = new PatientSelection
            {
                IdType = IdentificationType.SSN,
                PersonalNumber = selectedCustomer.DisplayedPersonalNo,
                FirstName = selectedCustomer.FirstName,
                LastName = selectedCustomer.LastName,
                PmsId = selectedCustomer.ActorID,
                BirthDate = selectedCustomer.BirthDate,
                HasValidId = true
            };

            // A personal number of any length other than 11 is treated as no valid id; the patient
            // is still identifiable by birth date and sex when both are set, e.g. sex 1 gives
            // "male", any other positive value "female".
            if (string.IsNullOrWhiteSpace(result.PersonalNumber) || result.PersonalNumber.Length != 11)
            {
                result.HasValidId = false;

                DateTime birthDate = selectedCustomer.BirthDate;
                int sex = selectedCustomer.Sex;
                // Without a birth date or with sex 0 the selection keeps IdType SSN but HasValidId
                // stays false.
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


        // waits for: The name 'ChangePatientImaging' does not exist in the current context
        private void PatientActivated(bool v8CustomerChange)
        {
            ChangePatientImaging();

            // Remember-notes pop up only on a normal change, not one flagged as V8CustomerChange.
            if (OpusGlobal.Instance().ActiveCustomer.HasRememberNotes && !v8CustomerChange)
            {
                bool askAutomaticallyWhenChangePatient = (bool)new SettingController().GetSetting(SettingGroup.Patient, Setting.AutomaticPopUpPatientsNote);
                if (OpusGlobal.Instance().ActiveCustomer.PopupRememberNotes || askAutomaticallyWhenChangePatient)
                {
                    if (DialogResult.Yes == UserMessage.ShowWarningQuestion(Properties.Resources.frmOpus_ImportantNoteRegisteredOnPatient))
                    {
                        OpenPatientNotepad();
                    }
                }

            }

            // The cast yields null for a non-Patient actor; this method is only called from the
            // Patient branch.
            Patient patient = OpusGlobal.Instance().ActiveCustomer as Patient;

            if (patient.ConnectedToCounty)
            {
                DateTime fromDate = DateTime.MinValue;
                double fee = 0.0;

                // PeriodStart 1 counts fees from 1 January of the current year, 2 from the
                // examination date; any other value skips the fee check.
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

                    // WarningLevel 0 disables the warning. Example: level 800, assessment level
                    // 1000, fee 900 warns that 100 remains; fee 1100 warns it is exceeded by 100.
                    if (fee >= patient.CountySetting.WarningLevel && patient.CountySetting.WarningLevel != 0)
                    {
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

        // waits for: The name 'EArchiveFunctions' does not exist in the current context
        public void DoEraChecksBeforeChangeOfCustomer(object sender, CancelEventArgs e, string questionUnsentPrescriptions, string questionForSyncError)
        {
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    if (_finnishEPrescriptionController.GetUnsentPrescriptionCount() > 0)
                    {
                        if (DialogResult.Yes == UserMessage.ShowQuestion(this, questionUnsentPrescriptions))
                        {
                            // Accepting closes the session with unsent prescriptions; declining
                            // cancels the change and shows the unlock screen if the session is
                            // locked.
                            _finnishEPrescriptionController.CloseOrKillCurrentSession(409);
                        }
                        else
                        {
                            _finnishEPrescriptionController.ShowUnlockScreenIfLockedSession();
                            e.Cancel = true;
                            return;
                        }
                    }
                }

                // The e-archive sync still runs after the unsent-prescription question is
                // accepted, and may cancel the change on its own.
                if (_finnishEPrescriptionController.IsEArchiveOperationsPossible())
                {
                    DoSyncWithEArchiveBeforeActorChange(sender, e, questionForSyncError);
                }
                else
                {
                    EArchiveFunctions.Instance().ResetSessionParameters();
                }
            }
        }

        // waits for: The name 'EArchiveFunctions' does not exist in the current context
        private void DoSyncWithEArchiveBeforeActorChange(object sender, CancelEventArgs e, string question)
        {
            int countRetries = 0;
            EArchiveFunctions eArchiveFunctions = EArchiveFunctions.Instance();

            // Waiting for possible already running background-worker
            Cursor.Current = Cursors.WaitCursor;
            // Waits at most 30 × 2 seconds, one minute, for a running sync on the UI thread; the
            // sync below then runs anyway.
            while (eArchiveFunctions.IsSyncronizing && countRetries < 30)
            {
                System.Threading.Thread.Sleep(2000);
                countRetries++;
            }

            DoWorkEventArgs _args = new DoWorkEventArgs(2);
            _args.Result = new EArchiveWorkResult();
            // The sync work method is called directly, synchronously, so its Result is read right
            // after it returns.
            BackgroundTask_SyncEArchive_DoWork(sender, _args);
            Cursor.Current = Cursors.Default;

            // background worker handling result
            EArchiveWorkResult result = (EArchiveWorkResult)_args.Result;

            if (result.DoNotChangeActorOrView)
            {
                e.Cancel = true;
            }
            else
            {
                // Only a reported failure asks the user; accepting resets the session and lets the
                // change proceed.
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

    }
}
