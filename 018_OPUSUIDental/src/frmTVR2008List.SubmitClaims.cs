/*
 * Sends queued dental claims through the service selected by the application's FKServiceVersion
 * setting, fetches responses and payment specifications, and shows the results in the form's
 * grids. submitClaim walks the claims grid and sorts each unsent row into one of three groups:
 * late rows that fail the 14-day rule, validated claims held back because a treatment has
 * validation result D, and claims to send. It hands the send batch to SubmitAndSaveClaim and then
 * marks the returned errors on grid rows. updateFromFK fetches and processes responses with the
 * versioned calls, then reloads claims, payments and statistical visits. Each versioned dispatch
 * picks one method per listed version, so a setting outside the list makes no versioned call.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Dental.Properties;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : frmBase
    {
        /// <summary>
        /// Loads the payment specifications for the active business's actor with the call matching
        /// the configured service version, binds the PaymentSpecificationResponse table to the
        /// payments grid and stores the clinic number in _clinicNo. The returned DataSet must hold
        /// both the PaymentSpecificationResponse and MissingXML tables, since both are read by
        /// name.
        /// </summary>
        private void FillPaymentList()
        {
            OpusGlobal global = OpusGlobal.Instance();
            if (global.App.FKServiceVersion == FKServiceVersion.Jan2016)
                _dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V2(global.ActiveBusiness.ActorID);
            else if (global.App.FKServiceVersion == FKServiceVersion.Mar2016)
                _dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V3(global.ActiveBusiness.ActorID);
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2018)
                _dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V4(global.ActiveBusiness.ActorID);
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2021)
                _dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V5(global.ActiveBusiness.ActorID);
			else if (global.App.FKServiceVersion == FKServiceVersion.Apr2024)
				_dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V6(global.ActiveBusiness.ActorID);
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV2)
				_dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V7(global.ActiveBusiness.ActorID);
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV3)
				_dsPayments = _uiTVR2008Dental.TandenGetPaymentSpecificationResponse_V8(global.ActiveBusiness.ActorID);
			gridPayments.DataSource = _dsPayments.Tables["PaymentSpecificationResponse"];
			_clinicNo = global.ActiveBusiness.ClinicNo;
            // Rows in MissingXML are specifications not listed here; the user gets one fixed
            // warning whenever the table has at least one row, whatever the count.
            if (_dsPayments.Tables["MissingXML"].Rows.Count > 0)
                UserMessage.ShowWarning(String.Format("Det finns en eller flera betalspecifikationer som behöver hanteras från Opus Cloud. Dessa kommer inte att visas i FK Skicka/Ta emot i Opus Dental.", _dsPayments.Tables["MissingXML"].Rows.Count));
        }

        /// <summary>
        /// Loads statistical visits for a clinic and binds the first table of the result to its
        /// grid; a null or empty clinic number falls back to the active business's clinic.
        /// </summary>
        private void fillFormDataStatisticalVisit(string clinicNo)
        {

			if (clinicNo == "" || clinicNo == null)
				clinicNo = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
            _dsStatisticalVisits = _uiTVR2008Dental.GetStatisticalVisits(clinicNo);
            // Binding the DefaultView rather than the table lets the grid sort and filter through
            // the view.
            gridStatisticalVisits.DataSource = _dsStatisticalVisits.Tables[0].DefaultView;


        }


        /// <summary>
        /// Close the form.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnClose_Click(object sender, EventArgs e)
        {
            // Close raises the form's closing events, so any exception from them goes to
            // HandleError instead of escaping the click handler.
            try
            {
                Close();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Routes one claim and its treatment rows. A validated claim goes into dsTemp for sending
        /// only when IsClaimFullyApproved agrees; otherwise only its claim row goes into
        /// dsToComplete, so the user can be told to finish it. An unvalidated claim is always
        /// queued for sending. claim["Validated"] must be a non-null bool, or the cast throws.
        /// </summary>
        private void AddClaim(DataRow claim, DataRow[] treatments, ref DataSet dsTemp, ref DataSet dsToComplete)
        {
            if ((bool)claim["Validated"])
            {
                // This branch runs only for validated claims, so the outcome rests on the
                // treatments alone: any treatment with ValidationResult D keeps the claim out of
                // the batch.
                if (IsClaimFullyApproved(claim, treatments))
                    AddClaimToDataSset(claim, treatments, ref dsTemp);
                else
                    dsToComplete.Tables["SeClaimMessage"].ImportRow(claim);
            }
            else
            {
                AddClaimToDataSset(claim, treatments, ref dsTemp);
            }
        }
        /// <summary>
        /// Builds one information message from the row errors the submit call set on SeClaimMessage
        /// rows. Each distinct error text appears once, in first-seen order, followed by the name
        /// and created date of every row with exactly that text. Example: rows with errors A, B, A
        /// give A, the two A patients, then B and its patient.
        /// </summary>
        private void ShowSubmitErrors(DataSet dsWithErrors)
        {
            List<string> errors = new List<string>();

            for (int i = 0; i < dsWithErrors.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                if (dsWithErrors.Tables["SeClaimMessage"].Rows[i].RowError != "")
                {
                    string error = dsWithErrors.Tables["SeClaimMessage"].Rows[i].RowError;
                    // Keeping the texts unique makes an error shared by many claims head a single
                    // group.
                    if (!errors.Contains(error))
                        errors.Add(error);
                }
            }

            string strPatients = "";
            foreach (string error in errors)
            {
                strPatients += error + "\n";

                // All rows are rescanned for each distinct error, so the work grows with errors
                // times rows.
                for (int i = 0; i < dsWithErrors.Tables["SeClaimMessage"].Rows.Count; i++)
                {

                    if (dsWithErrors.Tables["SeClaimMessage"].Rows[i].RowError == error)
                    {
                        DataRow erRow = dsWithErrors.Tables["SeClaimMessage"].Rows[i];
                        strPatients += erRow["FirstName"].ToString() + " " + erRow["LastName"].ToString() + " " + erRow["CreatedDate"].ToString() + "\n";
                    }
                }
            }

            // When no row had an error the string stays empty and no dialog appears.
            if (!String.IsNullOrWhiteSpace(strPatients))
                UserMessage.ShowInformation(string.Format(Resources.frmTVR2008_NotSubmittedClaims, strPatients));
        }
        /// <summary>
        /// Lists the name and created date of each claim held in dsToComplete, one per line, and
        /// fills them into the resource text; submitClaim calls it only when that table has rows.
        /// </summary>
        private void ShowMessageToCompleteClaim(DataSet dsToComplete)
        {
            //Tvåer som skapats under dagen men inte färdiggjorts kvarstår i listan.
            string patients = "";
            foreach (DataRow claim in dsToComplete.Tables["SeClaimMessage"].Rows)
            {
                patients += claim["FirstName"].ToString() + " " + claim["LastName"].ToString() + " " + claim["CreatedDate"].ToString() + "\n";
            }
            UserMessage.ShowInformation(string.Format(Resources.frmTVR2008_PatientWithNotApprovedTreatments, patients));
        }
        /// <summary>
        /// ImportRow copies the claim and each treatment with their values and row state into the
        /// target set, leaving the rows in _dsClaimMessage untouched. The target needs
        /// SeClaimMessage and SeClaimMessageTreatments tables, which the clones made in submitClaim
        /// provide.
        /// </summary>
        private void AddClaimToDataSset(DataRow claim, DataRow[] treatments, ref DataSet ds)
        {
            ds.Tables["SeClaimMessage"].ImportRow(claim);
            foreach (DataRow treatment in treatments)
                ds.Tables["SeClaimMessageTreatments"].ImportRow(treatment);
        }
        /// <summary>
        /// Returns false for any unvalidated claim. For a validated claim it returns true unless at
        /// least one treatment's ValidationResult, as text, equals D; an empty treatment array
        /// counts as fully approved. Example: results "", "D" give false, while "", "" give true.
        /// </summary>
        private bool IsClaimFullyApproved(DataRow claim, DataRow[] treatments)
        {
            if ((bool)claim["Validated"])
            {
                bool fullyApproved = true;
                foreach (DataRow treatment in treatments)
                {
                    // DBNull.ToString gives an empty string, so a missing result never counts as
                    // D.
                    if (treatment["ValidationResult"].ToString() == "D")
                        fullyApproved = false;
                }

                return fullyApproved;
            }
            else
                return false;
        }


        /// <summary>
        /// Returns false only when the row has a last treatment date earlier than _lastDayRule and
        /// its LateReason is DBNull or empty. Every other case passes, including a row with no last
        /// treatment date. Example: a date before _lastDayRule with an empty reason gives false;
        /// the same date with a reason filled in gives true. submitClaim keeps the ids of failing
        /// rows in oldTVR instead of sending them.
        /// </summary>
        private bool Check14dayRule(DataGridViewRow dgwr)
        {
            if (dgwr.Cells["LastTreatmentdate"].Value != System.DBNull.Value)
            {
                // A non-null value must be a DateTime, or the cast throws.
                if ((DateTime)dgwr.Cells["LastTreatmentdate"].Value < _lastDayRule)
                {
                    if (dgwr.Cells["LateReason"].Value != System.DBNull.Value && Convert.ToString(dgwr.Cells["LateReason"].Value) != "")
                        return true;
                    else
                        return false;

                }
                else
                    return true;
            }
            else
                return true;
        }


        /// <summary>
        /// Clears the error messages from the claims grid.
        /// </summary>
        private void ClearErrorMessagesInGrid()
        {
            // Every row is reset, so marks from an earlier send do not stay beside claims that
            // pass this time.
            for (int i = 0; i < gridTVRRows.Rows.Count; i++)
            {
                gridTVRRows.Rows[i].ErrorText = "";
            }
        }
        /// <summary>
        /// Marks grid rows after a send. First each id in oldTVR gets the fixed late-claim text;
        /// then each SeClaimMessage row in dsWithErrors that has a row error puts its text on the
        /// grid row with the same SeClaimMessageID. The submit error is applied second, so it wins
        /// if a claim appears in both. A null dsWithErrors, as when nothing was sent, leaves only
        /// the late-claim marks.
        /// </summary>
        private void SetGridTVRRowsErrors(DataSet dsWithErrors, ref List<int> oldTVR)
        {
            for (int i = 0; i < oldTVR.Count; i++)
            {
                SetGridRowError(oldTVR[i], "14 dagar har passerat sedan sista behandling. Försäkringskassan kräver att du anger skäl till förseningen!");
            }

            if (dsWithErrors == null) return;

            for (int i = 0; i < dsWithErrors.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                if (dsWithErrors.Tables["SeClaimMessage"].Rows[i].RowError != "")
                {
                    // The id is parsed from its text, so it must hold an integer; an id with no
                    // matching grid row changes nothing.
                    SetGridRowError(int.Parse(dsWithErrors.Tables["SeClaimMessage"].Rows[i]["SeClaimMessageID"].ToString()), dsWithErrors.Tables["SeClaimMessage"].Rows[i].RowError);
                }
            }
            gridTVRRows.Refresh();
        }
        /// <summary>
        /// Sets the text on every grid row whose SeClaimMessageID equals the given id. Each id cell
        /// is parsed from its text, so a null or non-numeric cell throws.
        /// </summary>
        private void SetGridRowError(int SeClaimMessageID, string errorText)
        {
            for (int i = 0; i < gridTVRRows.Rows.Count; i++)
            {
                if (int.Parse(gridTVRRows["SeClaimMessageID", i].Value.ToString()) == SeClaimMessageID)
                {
                    gridTVRRows.Rows[i].ErrorText = errorText;
                }
            }
        }
        /// <summary>
        /// Sets column visibility for the checked radio button. After-check hides the date,
        /// billing, amount, correction, late-reason and pre-assessment columns. Claim shows
        /// everything except the two pre-assessment columns. Pre-assessment claim shows the last
        /// treatment date, response date, correction type and the two pre-assessment columns. With
        /// no button checked, the columns keep their current state.
        /// </summary>
        private void ToggleGidColumns()
        {

            if (rbnAfterCheck.Checked)//Efterhandskontroll
                {
                    gridTVRRows.Columns["LastTreatmentdate"].Visible = false;
                    gridTVRRows.Columns["Treated"].Visible = false;
                    gridTVRRows.Columns["FaktID"].Visible = false;
                    gridTVRRows.Columns["FKResponseDate"].Visible = false;
                    gridTVRRows.Columns["ClaimAmount"].Visible = false;
                    gridTVRRows.Columns["OpusClaimAmountResult"].Visible = false;
                    gridTVRRows.Columns["ClaimAmountResult"].Visible = false;
                    gridTVRRows.Columns["CorrectionType"].Visible = false;
                    gridTVRRows.Columns["LateReason"].Visible = false;
                    gridTVRRows.Columns["PreAssessementClaimType"].Visible = false;
                    gridTVRRows.Columns["PreAssessmentReason"].Visible = false;
                }
                else if (rbnClaim.Checked)
                {
                    gridTVRRows.Columns["LastTreatmentdate"].Visible = true;
                    gridTVRRows.Columns["Treated"].Visible = true;
                    gridTVRRows.Columns["FaktID"].Visible = true;
                    gridTVRRows.Columns["FKResponseDate"].Visible = true;
                    gridTVRRows.Columns["ClaimAmount"].Visible = true;
                    gridTVRRows.Columns["OpusClaimAmountResult"].Visible = true;
                    gridTVRRows.Columns["ClaimAmountResult"].Visible = true;
                    gridTVRRows.Columns["CorrectionType"].Visible = true;
                    gridTVRRows.Columns["LateReason"].Visible = true;
                    gridTVRRows.Columns["PreAssessementClaimType"].Visible = false;
                    gridTVRRows.Columns["PreAssessmentReason"].Visible = false;
                }
                else if (rbnPAClaim.Checked)
                {
                    gridTVRRows.Columns["LastTreatmentdate"].Visible = true;
                    gridTVRRows.Columns["Treated"].Visible = true;
                    gridTVRRows.Columns["FaktID"].Visible = true;
                    gridTVRRows.Columns["FKResponseDate"].Visible = true;
                    gridTVRRows.Columns["ClaimAmount"].Visible = true;
                    gridTVRRows.Columns["OpusClaimAmountResult"].Visible = true;
                    gridTVRRows.Columns["ClaimAmountResult"].Visible = true;
                    gridTVRRows.Columns["CorrectionType"].Visible = true;
                    gridTVRRows.Columns["LateReason"].Visible = true;
                    gridTVRRows.Columns["PreAssessementClaimType"].Visible = true;
                    // These lines override the earlier true settings in this branch, so FaktID,
                    // the three amount columns, Treated and LateReason end up hidden.
                    gridTVRRows.Columns["FaktID"].Visible = false;
                    gridTVRRows.Columns["ClaimAmount"].Visible = false;
                    gridTVRRows.Columns["OpusClaimAmountResult"].Visible = false;
                    gridTVRRows.Columns["ClaimAmountResult"].Visible = false;
                    gridTVRRows.Columns["Treated"].Visible = false;
                    gridTVRRows.Columns["PreAssessmentReason"].Visible = true;
                    gridTVRRows.Columns["LateReason"].Visible = false;
                }

        }

        /// <summary>
        /// Sets the form title, grid headers and menu and button captions to fixed Swedish strings.
        /// The empty catch swallows any failure, so if a column name is not found, the captions
        /// after it keep their old values and no message is shown.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = "Lista ersättningsbegäran";

                //Props
                gridTVRRows.Columns["FirstName"].HeaderText = "Namn";
                gridTVRRows.Columns["LastName"].HeaderText = "Efternamn";
                gridTVRRows.Columns["DisplayedPersonalNo"].HeaderText = "Personnummer";

                gridTVRRows.Columns["ClaimID"].HeaderText = "ClaimID";
                gridTVRRows.Columns["FKResponse"].HeaderText = "Status";
                gridTVRRows.Columns["Treated"].HeaderText = "Fakturerad";
                gridTVRRows.Columns["FaktID"].HeaderText = "Fakt.nr";
                gridTVRRows.Columns["Submitted"].HeaderText = "Skickad";
                gridTVRRows.Columns["CreatedDate"].HeaderText = "Skapad";
                gridTVRRows.Columns["LastTreatmentdate"].HeaderText = "Sista beh.";
                gridTVRRows.Columns["SubmittedDate"].HeaderText = "Skickad";
                gridTVRRows.Columns["FKResponseDate"].HeaderText = "Svar FK";
                gridTVRRows.Columns["ClaimAmount"].HeaderText = "Belopp";
                gridTVRRows.Columns["OpusClaimAmountResult"].HeaderText = "Begärt belopp";
                gridTVRRows.Columns["ClaimAmountResult"].HeaderText = "Godkänt belopp";
                gridTVRRows.Columns["Notes"].HeaderText = "Notering";
                gridTVRRows.Columns["LateReason"].HeaderText = "Orsak Förs.";
                gridTVRRows.Columns["CorrectionType"].HeaderText = "Korrigerad";
                if (useAttachFiles)
                    gridTVRRows.Columns["FileItemStatus"].HeaderText = "Filstatus";
                gridTVRRows.Columns["PreAssessmentReason"].HeaderText = "Orsak";
                btnHandlePayment.Text = "Hantera betalning";

                mnuSelectPatient.Text = "Välj patient";
                mnuSelectPatientAfterCheck.Text = "Välj patient";
                mnuSelectPatientPreAssement.Text = "Välj patient";
                mnuEditNotesAfterCheck.Text = "Redigera noteringar";

                btnClose.Text = "Stäng";

                //Statistical Visit
                gridStatisticalVisits.Columns["FirstName"].HeaderText = "Namn";
                gridStatisticalVisits.Columns["LastName"].HeaderText = "Efternamn";
                gridStatisticalVisits.Columns["DisplayedPersonalNo"].HeaderText = "Personnummer";

                gridStatisticalVisits.Columns["FKResponse"].HeaderText = "Status";
                gridStatisticalVisits.Columns["Submitted"].HeaderText = "Skickad";
                gridStatisticalVisits.Columns["CreatedDate"].HeaderText = "Skapad";
                gridStatisticalVisits.Columns["SubmittedDate"].HeaderText = "Skickad";
                gridStatisticalVisits.Columns["TreatmentDate"].HeaderText = "Beh. datum";
            }
            catch
            {
            }
        }


        /// <summary>
        /// Fetches messages for the active business's org number, clinic and actor with the
        /// versioned TandenGetMessage call, then runs the matching ProcessClaimResponses call; each
        /// version pairs the two calls in that order. Afterwards it reloads the claim grid, the
        /// payment list and the statistical visits, then calls checkActiveBusiness.
        /// ToggleGidColumns runs last, so column visibility matches the checked radio button after
        /// the reload.
        /// </summary>
        private void updateFromFK()
        {
            PerformanceLogger.Instance.LogPerformance("Update from SIO", "Start", "updateFromFK");

            OpusGlobal global = OpusGlobal.Instance();
            int ActorID = global.ActiveBusiness.ActorID;
            string orgNo = global.ActiveBusiness.OrgNo;
            string clinicNo = global.ActiveBusiness.ClinicNo;

            if (global.App.FKServiceVersion == FKServiceVersion.Jan2016)
            {                    
                _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicNo, global.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessClaimResponses_V2(ActorID, clinicNo);
            }
            else if (global.App.FKServiceVersion == FKServiceVersion.Mar2016)
            {
                _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicNo, global.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessClaimResponses_V3(ActorID, clinicNo);
            }
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2018)
            {
                _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicNo, global.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessClaimResponses_V4(ActorID, clinicNo);
            }
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2021)
            {
                // For the four newer versions, separate performance log entries mark the start of
                // the fetch and of the processing; the older three only log the overall start.
                PerformanceLogger.Instance.LogPerformance("Get from SIO", "Start", "updateFromFK");
                _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicNo, global.ActiveBusiness.ActorID);
                PerformanceLogger.Instance.LogPerformance("Process results", "Start", "updateFromFK");
                _uiTVR2008Dental.ProcessClaimResponses_V5(ActorID, clinicNo); 
            }
			else if (global.App.FKServiceVersion == FKServiceVersion.Apr2024)
			{
				PerformanceLogger.Instance.LogPerformance("Get from SIO", "Start", "updateFromFK");
				_uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicNo, global.ActiveBusiness.ActorID);
				PerformanceLogger.Instance.LogPerformance("Process results", "Start", "updateFromFK");
				_uiTVR2008Dental.ProcessClaimResponses_V6(ActorID, clinicNo);
			}
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV2)
			{
				PerformanceLogger.Instance.LogPerformance("Get from SIO", "Start", "updateFromFK");
				_uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicNo, global.ActiveBusiness.ActorID);
				PerformanceLogger.Instance.LogPerformance("Process results", "Start", "updateFromFK");
				_uiTVR2008Dental.ProcessClaimResponses_V7(ActorID, clinicNo);
			}
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV3)
			{
				PerformanceLogger.Instance.LogPerformance("Get from SIO", "Start", "updateFromFK");
				_uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicNo, global.ActiveBusiness.ActorID);
				PerformanceLogger.Instance.LogPerformance("Process results", "Start", "updateFromFK");
				_uiTVR2008Dental.ProcessClaimResponses_V8(ActorID, clinicNo);
			}

			// This log entry and the reloads below run whichever version matched, or none.
			PerformanceLogger.Instance.LogPerformance("Display results", "Start", "updateFromFK");
			fillFormData();
            FillPaymentList();

            //Statistical Visit
            fillFormDataStatisticalVisit(clinicNo);

            checkActiveBusiness();
            ToggleGidColumns();
        }

		/// <summary>
		/// Request for information about claim status.
		/// Information is updated in the database.
		/// The grid is populated.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnGetMessage_Click(object sender, EventArgs e)
        {
            // The wait cursor is reset on both the success and the failure path; any exception
            // from the fetch or the reload goes to HandleError.
            Cursor = Cursors.WaitCursor;
            try
            {
                updateFromFK();

                Cursor = Cursors.Default;
            }
            catch (Exception ex)
            {
                Cursor = Cursors.Default;
                HandleError(ex);
            }

        }

        /// <summary>
        /// Replaces dsTemp with the result of GetSeFKPatientByActors, which receives the
        /// SeClaimMessage table name and the PatientActor_ID column. It then sends dsTemp with the
        /// versioned submit call, passing the names of the SEFKPatientActor table and its ActorID,
        /// country, personal number, EU certificate and passport columns. The returned set becomes
        /// dsWithErrors, whose SeClaimMessage rows submitClaim later reads for RowError. If no
        /// version matches, dsWithErrors keeps the value the caller passed in.
        /// </summary>
        private void SubmitAndSaveClaim(ref DataSet dsTemp, ref DataSet dsWithErrors)
        {
            OpusGlobal global = OpusGlobal.Instance();
            dsTemp = global.DentalWebService.GetSeFKPatientByActors(dsTemp, "SeClaimMessage", "PatientActor_ID");

            if (global.App.FKServiceVersion == FKServiceVersion.Jan2016)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V2(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Mar2016)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V3(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2018)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V4(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2021)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V5(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.Apr2024)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V6(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV2)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V7(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV3)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V8(global.ActiveBusiness.OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
		}

        /// <summary>
        /// Refuses to run while a payment specification window is open. It does nothing when no
        /// payment row is selected or when the row's SeFKResponseMessageRequestID is DBNull.
        /// Holding Ctrl runs HandlePayment directly. Otherwise a frmPaymentSpecification is built
        /// for the request id and asked for its error count: with errors the user may open it to
        /// correct them, and with none HandlePayment runs.
        /// </summary>
        private void btnHandlePayment_Click(object sender, EventArgs e)
        {
            try
            {
                if (OpusGlobal.Instance().CheckOpenMDIWindow(null, new OpusWindowEventArgs(Guid.Empty, 0, OpusWindowType.PaymentSpecification)))
                {
                    UserMessage.ShowWarning("Ett betalspecifikation-fönster är öppet!\nDetta fönster måste stängas innan betalspecifikationen kan processas!");
                    return;
                }

                if (gridPayments.RowCount < 1 || gridPayments.SelectedRows.Count < 1)
                    return;

                if (gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value != DBNull.Value)
                {
                    // The id is parsed from the cell's text, so it must be a valid GUID string;
                    // otherwise the constructor throws and HandleError receives the exception.
                    Guid seRequestMessageID = new Guid(gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value.ToString());
                 

                    // Ctrl skips the GetErrors check entirely.
                    if ((Control.ModifierKeys & Keys.Control) == Keys.Control)
                    {
                        Cursor = Cursors.WaitCursor;
                        HandlePayment();
                        Cursor = Cursors.Default;
                    }
                    else
                    {
                        frmPaymentSpecification frm = new frmPaymentSpecification(seRequestMessageID, -1, -1);
                        Cursor = Cursors.WaitCursor;
                        int errors = frm.GetErrors();
                        Cursor = Cursors.Default;
                        // Answering Yes only opens the dialog and HandlePayment does not run
                        // afterwards, so the user presses the button again; answering No does
                        // nothing.
                        if (errors > 0)
                        {
                            if (UserMessage.ShowQuestion("Betalspecifikationen innehåller avvikelser som måste autokorrigeras innan hantering.\nOBS! Belopp som autokorrigerats kommer att påverka patientens journal.\n\nVill du öppna betalspecifikation och autokorrigera avvikelser nu?\n\nOm Ja - Gör följande i betalspecifikationen:\nNotera patientnr/personnr på rader med korrigeringar.\nKlicka Korrigera alla - Stäng - Hantera betalning.") == DialogResult.Yes)
                                frm.ShowDialog();
                        }
                        else
                        {
                            Cursor = Cursors.WaitCursor;
                            HandlePayment();
                            Cursor = Cursors.Default;
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                // The cursor is reset here because an exception can skip the resets inside the try
                // block.
                Cursor = Cursors.Default;
                HandleError(ex);
            }
        }

        /// <summary>
        /// Picks unsent rows, those with Submitted equal to 0, from the claims grid: all of them
        /// when submitAll is true, otherwise only those created at or before 23:59 yesterday. Each
        /// picked row either fails Check14dayRule and has its id kept in oldTVR, or passes through
        /// AddClaim into dsTemp or dsToComplete. Errors are set after fillFormData, so they land on
        /// the grid as it stands after that reload.
        /// </summary>
        private void submitClaim(bool submitAll)
        {
            // Clone copies the schema but no rows, so both sets start empty with the
            // SeClaimMessage and SeClaimMessageTreatments tables that ImportRow needs.
            DataSet dsTemp = _dsClaimMessage.Clone();
            DataSet dsToComplete = _dsClaimMessage.Clone();
            List<int> oldTVR = new List<int>();
            DataSet dsWithErrors = null;

            //Clear error messages
            ClearErrorMessagesInGrid();

            if (submitAll) //Submit all untreated claims
            {
                foreach (DataGridViewRow dgwr in gridTVRRows.Rows)
                {
                    if (Convert.ToInt32(dgwr.Cells["Submitted"].Value) == 0)
                    {
                        // Element 0 of the Select result is used, so the grid's id must exist in
                        // _dsClaimMessage or indexing throws.
                        DataRow[] filteredClaim = _dsClaimMessage.Tables["SeClaimMessage"].Select("SeClaimMessageID = " + dgwr.Cells["SeClaimMessageID"].Value);
                        if (!Check14dayRule(dgwr))
                        {
                            oldTVR.Add(int.Parse(dgwr.Cells["SeClaimMessageID"].Value.ToString()));
                        }
                        else
                        {
                            // GetChildRows follows the relation named SeClaimMessageTreatments to
                            // this claim's treatment rows.
                            DataRow[] treatments = filteredClaim[0].GetChildRows("SeClaimMessageTreatments");
                            AddClaim(filteredClaim[0], treatments, ref dsTemp, ref dsToComplete);
                        }
                    }
                }
            }//Submit all untreated claims
            else
            {//Submit all claims except today
                foreach (DataGridViewRow dgwr in gridTVRRows.Rows)
                {
                    // The cutoff is yesterday at 23:59:00, and CreatedDate must be a non-null
                    // DateTime. Example: run on the 10th, a claim created on the 9th at 23:59:00
                    // is picked; one created at 23:59:30 that day, or on the 10th, is not.
                    if (Convert.ToInt32(dgwr.Cells["Submitted"].Value) == 0 && (DateTime.Compare((DateTime)dgwr.Cells["CreatedDate"].Value, new DateTime(DateTime.Today.AddDays(-1).Year, DateTime.Today.AddDays(-1).Month, DateTime.Today.AddDays(-1).Day, 23, 59, 0)) <= 0))
                    {
                        DataRow[] filteredClaim = _dsClaimMessage.Tables["SeClaimMessage"].Select("SeClaimMessageID = " + dgwr.Cells["SeClaimMessageID"].Value);
                        if (!Check14dayRule(dgwr))
                        {
                            oldTVR.Add(int.Parse(dgwr.Cells["SeClaimMessageID"].Value.ToString()));
                        }
                        else
                        {
                            DataRow[] treatments = filteredClaim[0].GetChildRows("SeClaimMessageTreatments");
                            AddClaim(filteredClaim[0], treatments, ref dsTemp, ref dsToComplete);
                        }
                    }
                }//Submit all claims except today
            }

            // With no claims to send, dsWithErrors stays null, which both SetGridTVRRowsErrors and
            // the check below accept.
            if (dsTemp.Tables["SeClaimMessage"].Rows.Count > 0)
            {
                SubmitAndSaveClaim(ref dsTemp, ref dsWithErrors);
            }

            //Uppdatera gridTVRRow med klara och mottagna tvåer efter skick.
            fillFormData();

            //Set error messages in grid
            SetGridTVRRowsErrors(dsWithErrors, ref oldTVR);
            gridTVRRows.Refresh();

            //Skriv ut en varning om det finns tvåer som inte kunde skickas.
            if (dsWithErrors != null)
                if (dsWithErrors.Tables["SeClaimMessage"].Rows.Count > 0)
                    ShowSubmitErrors(dsWithErrors);

            // Held-back claims are reported after any send errors, in a separate message.
            if (dsToComplete.Tables["SeClaimMessage"].Rows.Count > 0)
                ShowMessageToCompleteClaim(dsToComplete);
        }
    }
}
