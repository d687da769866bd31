// Members of frmOPUS.7.2.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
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

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        // waits for: SyncEArchiveAtOpenPatient and SyncEArchiveAtChangePatient, which wait themselves
        /// <summary>
        /// Argument 1 means opening a patient; any other value means changing patient. On open,
        /// e.Result stays an EArchiveWorkResult. On change, it is replaced by a bool that is true
        /// when the current patient must be kept. Whoever reads e.Result must know which argument
        /// was passed.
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
                if (result.DoNotChangeActorOrView)
                {
                    doNotChangePatient = true;
                }
                else if(result.HasResult && result.Result == false)
                {
                    // The sync returned a result, and that result had errors. Yes resets the eRA
                    // session and lets the change go on. No keeps the current patient.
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

        // waits for: SyncEArchiveAtOpenPatient and SyncEArchiveAtChangePatient, which wait themselves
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

        // waits for: The type or namespace name 'EArchiveFunctions' does not exist in the namespace 'OPUS.UI.Dental' (re-checked s9: 032's OPUS.UI.Main.EArchiveFunctions builds; the Dental one, with BackgroundTask_SyncEArchive_HealthScheme, stands nowhere)
        /// <summary>
        /// The journal is synced only if the health scheme sync leaves the result OK to continue.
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

        // waits for: 'frmSynchronousStatusInfo' does not contain a definition for 'State'
        /// <summary>
        /// Disables the form and shows a status window, so it must run on the UI thread.
        /// </summary>
        private void SyncEArchiveAtChangePatient(object sender, DoWorkEventArgs e)
        {
            if (InvokeRequired)
            {
                // Invoke blocks this worker until the call has run on the UI thread. So e.Result
                // is already filled in when the caller reads it right after this method.
                Invoke(new MethodInvoker(() => SyncEArchiveAtChangePatient(sender, e)));
                return;
            }

            Enabled = false;
            using (var window = new frmSynchronousStatusInfo(frmSynchronousStatusInfo.State.eArchive))
            {
                window.Show();
                // Lets the status window paint before the sync blocks the UI thread.
                Application.DoEvents();

                OPUS.UI.Dental.EArchiveFunctions uiDentalEArchiveFunctions = OPUS.UI.Dental.EArchiveFunctions.Instance();
                OPUS.UI.Main.EArchiveFunctions uiMainEArchiveFunctions = OPUS.UI.Main.EArchiveFunctions.Instance();

                // Progress goes to the status window, not the main form, because the main form is
                // disabled meanwhile.
                uiDentalEArchiveFunctions.BackgroundTask_SyncEArchive_HealthScheme(sender, e, window);

                if (((EArchiveWorkResult)e.Result).OkToContinueSync())
                {
                    uiMainEArchiveFunctions.BackgroundTask_SyncEArchive_Journal(sender, e, window);
                }

                window.Close();
            }

            // Also re-enabled in RunWorkerCompleted.
            Enabled = true;
        }

        // waits for: The name 'SentPrescriptionAdapter' does not exist in the current context
        /// <summary>
        /// OnPrescriptionRegistered is called whether or not a patient matched. An unmatched
        /// prescription is only logged after that. The journal view is refreshed only when the
        /// matched patient is the one currently open.
        /// </summary>
        private void UnregisteredPrescriptionFound(object sender, SentPrescriptionEventArgs e)
        {
            SentPrescription sentPrescription = SentPrescriptionAdapter.GetSentPrescription(e.Sent);
            int employeeLicenseId = GetEmployeeLicenseId(sentPrescription);
            int patientId = GetPatientActorId(sentPrescription);
            // -1 is the no-match value. Any id of zero or more is treated as a match.
            if (patientId > -1)
            {
                RegisterPrescription(sentPrescription, patientId, employeeLicenseId);
                _finnishEPrescriptionController.OnPrescriptionRegistered(e.Sent);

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

        // waits for: The name 'EPrescriptionFi' does not exist in the current context
        /// <summary>
        /// The journal row is always inserted first, because its Id is needed for the link. If this
        /// prescription version is already stored, the new row is deleted again. A repeated report
        /// therefore leaves the journal unchanged. Otherwise the prescription is linked to the row,
        /// and older versions are hidden in the journal.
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

            // TreatmentDate is set only for prescriptions created on another day. A prescription
            // created today leaves it untouched on the record.
            if (sentPrescription.CreationDate.Date != DateTime.Today)
            {
                record.TreatmentDate = sentPrescription.CreationDate;
            }

            UIDental dental = new UIDental();
            DataSet ds = dental.InsertRecord(record);

            // Expects at least one row with an int "Id" column. An empty table throws here.
            int journalId = (int)ds.Tables[0].Rows[0]["Id"];

            if (EPrescriptionFi.HasPrescriptionForVersionId(sentPrescription.PrescriptionVersionId))
            {
                OPUS.BusinessLogic.Controllers.JournalController controller =
                    new OPUS.BusinessLogic.Controllers.JournalController();
                controller.DeleteJournalRow(journalId);
            }
            else
            {
                EPrescriptionFi.InsertIntoEPrescriptionFi(sentPrescription, journalId);
                EPrescriptionFi.SetOldVersionsAsHiddenInJournal(sentPrescription, journalId);
            }
        }

        // waits for: UnregisteredPrescriptionFound, which waits itself (SentPrescriptionAdapter); then BackgroundTask_SyncEArchiveFromPrescriptionController
        /// <summary>
        /// Handlers are attached with +=, so calling this again on the same controller attaches
        /// each one a second time. The two SyncEArchive delegates are assigned and replace any
        /// earlier ones.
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
