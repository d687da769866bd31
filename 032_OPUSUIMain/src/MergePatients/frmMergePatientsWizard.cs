/*
 * Runs the five-step patient merge wizard: patient list, choice of the surviving and merged-in
 * patients, review, confirmation and a final report. All pages sit stacked in the main panel, and
 * _currentPageIndex picks the visible one. Each Next fills the following page from the previous
 * page's selections. Leaving the confirm page runs the merge behind a password check and a
 * progress window, then writes one audit record per merged patient, re-queues cancelled future SMS
 * reminders for the survivor, fills the report and shows a success box. After the merge Back is
 * hidden, and Next on the last page closes the form.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.DBManager;
using OPUS.UI.General.Wizard;
using OPUS.UI.General.Properties;


namespace OPUS.UI.Main.MergePatients
{
	public partial class frmMergePatientsWizard : WizardFormSizable
	{
		//components
		private ctrlWizard1PatientList _page1PatientList;
		private ctrlWizard2SelectPatients _page2SelectPatients;
		private ctrlWizard3ReviewMerge _page3ReviewMerge;
		private ctrlWizard4ConfirmMerge _page4ConfirmMerge;
		private ctrlWizard5MergeReport _page5MergeReport;

		//controller
		private OpusGlobal _opusGlobal = OpusGlobal.Instance();
		/// <summary>
		/// The order of this list must match the fixed indexes used in OnNextPageClick, where 2 is
		/// the review page and 3 the confirm page.
		/// </summary>
		private List<Control> _pages = new List<Control>();
		/// <summary>
		/// Index into _pages of the one visible page; it stays between 0 and 4.
		/// </summary>
		private int _currentPageIndex = 0;

		public frmMergePatientsWizard()
		{
			InitializeComponent();
			Translate();
			Initialize();
		}

		private void Initialize()
		{
			try
			{
				// This runs first, so if it throws, the pages and button handlers are never set up
				// and the error goes to HandleError.
				MergeHelpers.InitializeMergeTables();

				//create and add controls/pages
                this.Width = 1333;
                this.Height = 785;
                this.FormBorderStyle = FormBorderStyle.Fixed3D;

				_page1PatientList = new ctrlWizard1PatientList();
				_page1PatientList.Dock = DockStyle.Fill;

                _page2SelectPatients = new ctrlWizard2SelectPatients();
                _page2SelectPatients.Dock = DockStyle.Fill;
                // Only the first page starts visible; navigation toggles Visible rather than
                // adding or removing controls.
                _page2SelectPatients.Visible = false;

                _page3ReviewMerge = new ctrlWizard3ReviewMerge();
                _page3ReviewMerge.Dock = DockStyle.Fill;
                _page3ReviewMerge.Visible = false;

                _page4ConfirmMerge = new ctrlWizard4ConfirmMerge();
                _page4ConfirmMerge.Dock = DockStyle.Fill;
                _page4ConfirmMerge.Visible = false;

                _page5MergeReport = new ctrlWizard5MergeReport();
                _page5MergeReport.Dock = DockStyle.Fill;
                _page5MergeReport.Visible = false;

				MainPanel.Controls.AddRange(new Control[] { _page1PatientList, _page2SelectPatients, _page3ReviewMerge, _page4ConfirmMerge, _page5MergeReport });

                _pages.Add(_page1PatientList);
                _pages.Add(_page2SelectPatients);
                _pages.Add(_page3ReviewMerge);
                _pages.Add(_page4ConfirmMerge);
                _pages.Add(_page5MergeReport);

				//initialize
                _page1PatientList.PatientsDuplicates = _opusGlobal.MainWebService.GetMainActorRecords(false);
				_page1PatientList.Init();

				// The handlers are attached only after the pages exist, because both of them index
				// into _pages.
				btnNext.Click += OnNextPageClick;
				btnBack.Click += OnBackPageClick;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

        private void OnNextPageClick(object sender, EventArgs e)
        {
            // On the last page (index 4), Next closes the wizard instead of advancing.
            if (_currentPageIndex + 1 >= _pages.Count)
            {
                Close();
                return;
            }

            // When leaving the review page, the confirm page is filled with the review page's
            // labels before it is shown.
            if (_currentPageIndex == 2)
            {
                _page4ConfirmMerge.Init(
                    _page3ReviewMerge.PrimaryPatientLabel,
                    _page3ReviewMerge.SecondaryPatientLabels);
            }

            // Leaving the confirm page runs the merge itself. Next is enabled there only while its
            // check box is ticked.
            if (_currentPageIndex == 3)
            {
                var passwordControler = new PasswordControler();
                // If the password check fails, the handler returns and the wizard stays on the
                // confirm page.
                if (!passwordControler.CheckPassword(OpusPWType.Login, -1, "-1", -1, "-1"))
                    return;

                try
                {
                    var controller = new OPUS.BusinessLogic.Controllers.PatientController();
                    int primaryId = _page2SelectPatients.MergePrimaryActorId;
                    List<int> secondaryIds = _page2SelectPatients.MergeSecondaryActorIds;
                    List<string> labels = _page3ReviewMerge.SecondaryPatientLabels;
                    // One new batch ID is shared by every secondary patient in this merge run.
                    System.Guid batchId = Guid.NewGuid();

                    var progressForm = new frmDBProgress();

                    // Build full label map upfront for audit + report
                    var secondaryIdsCopy = new List<int>(secondaryIds) { primaryId };
                    // The collection initializer appends the primary to the copy: secondaries [12,
                    // 15] and primary 7 give [12, 15, 7]. This gives the label map an entry for
                    // every ID that SaveAuditMerge looks up, and secondaryIds itself is left
                    // unchanged.
                    var patientLabels = controller.GetPatientNrLabels(secondaryIdsCopy);

                    MergeAllPatientsResult mergeResult;
                    try
                    {
                        // The progress window is non-modal; the DoEvents calls let it paint before
                        // MergeAllPatients blocks the UI thread.
                        progressForm.Show(this);
                        Application.DoEvents();
                        progressForm.UpdateData(
                            new ProgressEventArgs(0, 1, 0, "Merging Patients", "Merging patients..."));
                        Application.DoEvents();

                        // If this call throws, the finally closes the progress window and the
                        // outer catch reports the error, so the wizard stays on the confirm page.
                        mergeResult = controller.MergeAllPatients(
                            primaryId,
                            secondaryIds,
                            _opusGlobal.ActiveEmployee.ActorID,
                            _opusGlobal.ActiveUser.UserID,
                            _opusGlobal.ActiveEmployee.ELID,
                            patientLabels,
                            batchId,
                            Resources.frmMergePatientsWizard_JournalMovedTo,
                            Resources.frmMergePatientsWizard_JournalSetAsPrimary);

                        // The merge is committed at this point, so a failure in the follow-up
                        // steps is reported and the wizard still moves on to the report.
                        try
                        {
                            // MergeIDs is read by position, one entry per secondary, in the same
                            // order as secondaryIds.
                            for (int i = 0; i < secondaryIds.Count; i++)
                                SaveAuditMerge(secondaryIds, i, primaryId, mergeResult.MergeIDs[i], patientLabels);

                            // The SMS step runs only when the merge returned cancelled pending
                            // messages.
                            if (mergeResult.CancelledPendingSms.Count > 0)
                            {
                                progressForm.UpdateData(
                                    new ProgressEventArgs(0, 1, 0, "Merging Patients", "Rebuilding SMS reminders..."));
                                Application.DoEvents();
                                RebuildCancelledSmsReminders(primaryId, mergeResult.CancelledPendingSms);
                            }
                        }
                        catch (Exception ex)
                        {
                            HandleError(ex);
                        }
                    }
                    finally
                    {
                        // This runs whether or not the merge or the follow-up steps threw, so the
                        // progress window is closed and disposed on every path.
                        progressForm.Close();
                        progressForm.Dispose();
                    }

                    var allDisplayLabels = new List<string>();
                    for (int i = 0; i < secondaryIds.Count; i++)
                    {
                        // Where the review page has fewer labels than secondaries, the numeric ID
                        // is used instead: labels ["A"] with IDs [12, 15] give ["A", "15"].
                        string lbl = i < labels.Count ? labels[i] : secondaryIds[i].ToString();
                        allDisplayLabels.Add(lbl);
                    }

                    // The report gets the merge IDs returned by the merge, together with the
                    // review page's labels and clinic names.
                    _page5MergeReport.Init(
                        _page3ReviewMerge.PrimaryPatientLabel,
                        allDisplayLabels,
                        mergeResult.MergeIDs,
                        _page3ReviewMerge.SecondaryPatientClinicNames,
                        _page3ReviewMerge.PrimaryPatientClinicName);

                    // The message lists the merged patients, then a blank line, then the surviving
                    // patient, reusing the confirm page's "into" text.
                    var msg = new System.Text.StringBuilder();
                    msg.AppendLine(Resources.frmMergePatientsWizard_MergeSuccess_Header);
                    foreach (var lbl in allDisplayLabels)
                        msg.AppendLine("• " + lbl);
                    msg.AppendLine();
                    msg.AppendLine(Resources.frmMergePatientsWizard_ConfirmMerge_IntoPatient);
                    msg.Append("• " + _page3ReviewMerge.PrimaryPatientLabel);
                    // ShowBox is modal, so the page switch below waits until the user closes the
                    // box.
                    frmMergeSuccessMessage.ShowBox(msg.ToString());
                }
                catch (Exception ex)
                {
                    // Any failure from the label lookup through to the success box lands here, and
                    // the page does not advance.
                    HandleError(ex);
                    return;
                }

                // The page advances only after the merge succeeds.
                _pages[_currentPageIndex].Visible = false;
                _currentPageIndex++;
                _pages[_currentPageIndex].Visible = true;

                // Back is hidden on the report page, so the wizard cannot return to the confirm
                // page after a merge.
                btnBack.Visible = false;
                return;
            }

            if (_currentPageIndex == 0)
            {
                // When leaving the list, the selection page gets the chosen actor IDs.
                _page2SelectPatients.Init(_page1PatientList.SelectedActorIds);
            }
            else if (_currentPageIndex == 1)
            {
                // When leaving the selection page, the review page gets the chosen primary and
                // secondary IDs.
                _page3ReviewMerge.Init(_page2SelectPatients.MergePrimaryActorId, _page2SelectPatients.MergeSecondaryActorIds);
            }

            _pages[_currentPageIndex].Visible = false;
            _currentPageIndex++;
            _pages[_currentPageIndex].Visible = true;

            // Any ordinary step makes Back visible.
            btnBack.Visible = true;
        }

        /// <summary>
        /// Writes the audit record for one merged patient, with counts taken from the merge-history
        /// detail stored under mergeID.
        /// </summary>
        private void SaveAuditMerge(
            List<int> secondaryIds,
            int secondaryIdIndex,
            int primaryId,
            int mergeID,
            Dictionary<int, string> patientLabels)
        {
            int secondaryId = secondaryIds[secondaryIdIndex];
            var detail = MergeHistoryDataAccess.GetMergeDetail(mergeID);
            // The second table of the detail set holds the moved rows; if there is no second
            // table, both counts fall back to 0.
            var movedRows = detail.Tables.Count > 1 ? detail.Tables[1] : null;
            // Counts distinct TableName values: moved rows from tables A, A and B give tableCount
            // 2 and rows 3.
            int tableCount = movedRows?.Rows.Cast<System.Data.DataRow>()
                .Select(r => r["TableName"]?.ToString()).Distinct().Count() ?? 0;
            int rows = movedRows?.Rows.Count ?? 0;
            // These indexer lookups throw KeyNotFoundException if an ID is missing from the map,
            // which is why the caller adds the primary to it.
            string primaryLabel = patientLabels[primaryId];
            string secondaryLabel = patientLabels[secondaryId];
            // The resource format receives, in order, the merged patient's label, the survivor's
            // label, the table count and the row count.
            string log = string.Format(
                Resources.frmMergePatientsWizard_AuditComment,
                secondaryLabel, primaryLabel, tableCount, rows);
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(
                _opusGlobal.ActiveEmployee.ActorID,
                _opusGlobal.ActiveBusiness.ActorID,
                primaryId,           // MainActorID = surviving actor
                AuditTable.Actor,
                secondaryId,         // SubActorID = actor that was merged in
                0,
                AuditType.Update,
                AuditEvent.DataSourceUpdate, // 4130
                AuditSeverity.Medium,
                log,
                false));
        }

        /// <summary>
        /// Re-creates each cancelled reminder for a future activity against the surviving patient,
        /// keeping the reminder's original booking ID.
        /// </summary>
        private void RebuildCancelledSmsReminders(int primaryActorId, List<CancelledPendingSms> cancelledPendingSms)
        {
            var smsController = new SMS();
            // The queue is fetched once and shared by every UpdateSMS call in the loop.
            var smsQueue = new OPUS.DataAccess.Main.SMSFetcher().GetSMSByBookingID(-1, (SMS_Type)(-1));
            foreach (var pending in cancelledPendingSms)
            {
                // Past and current activities are skipped: one starting at 09:00 is dropped if the
                // time is already 09:00 or later.
                if (pending.ActivityStart <= DateTime.Now)
                    continue;

                try
                {
                    var data = smsController.SetupSMS(
                        pending.SmsType,
                        primaryActorId,
                        pending.EmployeeID,
                        pending.BusinessID,
                        pending.ActivityStart,
                        pending.ActivityEnd,
                        0,
                        0);

                    // A reminder whose set-up text is empty is skipped and not queued.
                    if (string.IsNullOrEmpty(data.SMSText))
                        continue;

                    // Keeps the original booking ID, so the rebuilt message stays tied to the same
                    // booking.
                    data.SMSBookingID = pending.BookingID;
                    smsController.UpdateSMS(smsQueue, data);
                    new ConsolidatedSMSVisitor(smsController).OnSMSQueued(data);
                }
                catch (Exception ex)
                {
                    // A failure for one booking is only traced and the loop continues with the
                    // rest; nothing here reaches HandleError.
                    System.Diagnostics.Trace.WriteLine(
                        $"Exception rebuilding merged-patient SMS for booking {pending.BookingID}: {ex.Message}");
                }
            }
        }

        private void OnBackPageClick(object sender, EventArgs e)
        {
            // On the first page, Back does nothing.
            if ((_currentPageIndex - 1) < 0)
                return;

            _pages[_currentPageIndex].Visible = false;
            _currentPageIndex--;
            _pages[_currentPageIndex].Visible = true;
        }

		/// <summary>
		/// Only the window caption is set here.
		/// </summary>
		private void Translate()
		{
			this.Text = Resources.frmMergePatientsWizard_Text;
		}
	}
}
