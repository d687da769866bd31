/*
 * Sends dental reimbursement claims and pre-assessment requests from this form to a remote
 * service. There is one near-identical method per message version, differing only in which save,
 * count and service calls it uses. Each pre-assessment sender copies form values into _claim,
 * saves the request when it has no positive SeClaimMessageID yet, and sends it once an ID exists.
 * Each claim submitter first checks the 14-day rule and whether earlier unsent claims exist, then
 * saves and submits in the same way. Both kinds pass _claim.dsTVR to the service by ref, store the
 * returned DataSet back, then refresh the buttons and set _dialogResult to OK.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {

        /// <summary>
        /// Sends a version 5 pre-assessment request built from the current form values. Nothing
        /// happens, not even setting _dialogResult, when _claim.HasClaim is false.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V5(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            // The employee's displayed number is sent with its hyphens removed, so "12-34" becomes
            // "1234".
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                // A count is read only when its text box is enabled, otherwise null is passed.
                // int.Parse throws on empty or non-numeric text, so an enabled box must hold a
                // whole number.
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                // Every version's sender uses this same _V3 save call to copy the form values into
                // the claim. Only the follow-up save and service calls differ between versions.
                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // A claim without a positive message ID has not been saved as a request yet. The
                // save below is expected to assign one.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V5();
                }
                // This is a separate check rather than an else, so a claim saved just above is
                // sent in the same call. If the save leaves the ID at zero or below, nothing is
                // sent, but the buttons are still refreshed and the result is still OK.
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    // Lets the status form paint before the blocking service call below.
                    Application.DoEvents();
                    // A property cannot be passed by ref, so the DataSet goes through a local. The
                    // service's replacement is then stored back on the claim.
                    DataSet resultSet = _claim.dsTVR;
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V5(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    // An empty Guid is the service's signal that nothing was confirmed, so the
                    // success message is skipped. No error is shown here either.
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                // Runs whether or not the send succeeded, so the buttons reflect the claim's new
                // message ID and data.
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        /// <summary>
        /// Version 8 pre-assessment sender. It follows the same sequence as the other senders, with
        /// the V8 save and service calls.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V8(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                // Disabled text boxes yield null, and enabled ones must parse as whole numbers or
                // int.Parse throws.
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // Without a message ID the request is saved with the V8 validation save first.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V8();
                }
                // Sends only once the claim has a positive message ID.
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    // The V8 service call may replace the claim's DataSet, which is written back
                    // on the next line.
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V8(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    // The confirmation appears only for a non-empty returned Guid.
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }



        /// <summary>
        /// Submits a version 5 reimbursement claim. Any early return leaves _dialogResult and the
        /// buttons untouched.
        /// </summary>
        private void SubmitClaim_V5(ref frmSynchronousStatusInfo frm)
        {
            // Starts as Cancel, so the success message and audit record happen only when the
            // service call runs and returns Yes.
            DialogResult dlgReturn = DialogResult.Cancel;
            if (!_claim.HasClaim)
                return;

            // A failed 14-day check stops the submission before any service call.
            if (!Check14DayRule()) return;

            // Defaults: the active customer's number (hyphens kept, unlike the pre-assessment
            // senders), the active clinic and the current time as the cutoff for earlier claims.
            string personalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int clinicId = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime fromDate = DateTime.Now;

            // A CreatedDate after DateTime.MinValue means the claim already has a stored creation
            // date. The cutoff and identity then come from the stored claim instead of the current
            // session. For example, a claim created three days ago checks for unsent claims before
            // that date, not before now.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                fromDate = _claim.CreatedDate;
                // The stored PatientID replaces the customer number only when it is neither DBNull
                // nor empty. A ClinicID of zero or below keeps the active clinic.
                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                    personalNo = _claim.FirstClaimRow["PatientID"].ToString();
                if (_claim.ClinicID > 0)
                    clinicId = _claim.ClinicID;
            }

            // Any earlier claim not yet sent blocks this one, and the warning tells the user to
            // send those first.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V5(clinicId, personalNo, fromDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            // The last treatment date is refreshed before saving so the saved request carries the
            // current value.
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();
            if ((_claim.SeClaimMessageID <= 0))
            {
                // Marks the claim's data as added before its first save. The flags are passed as
                // they stand.
                _claim.SetAdded(true, false, true, true);
                // A default V5 response is built only once, from the estimated amount. The ref
                // output of CalculateEstimatedAmount is discarded.
                if (claimResponse4Type_V5 == null)
                {
                    decimal tmp = default(decimal);
                    claimResponse4Type_V5 = GetEmptyResponseType_V5(CalculateEstimatedAmount(ref tmp));
                }
                // Saving is expected to give the claim a message ID, which lets the check below
                // send it in this same call.
                SaveValidatedClaimRequest_V5(true, false);
            }
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet resultSet = _claim.dsTVR;
                // The service returns a DialogResult and may replace the DataSet, which is stored
                // back on the claim.
                dlgReturn = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V5(orgNo, ref resultSet);
                _claim.dsTVR = resultSet;
                frm.Close();
            }
            // On Yes the user is told the claim was sent, and an audit record tagged with the
            // active employee, business and customer is written.
            if (dlgReturn == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, AuditTable.FunctionCall, 0, 0, AuditType.Unspecified, AuditEvent.OpusPrint_TVR_PatienID, AuditSeverity.Normal, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }
            // Also reached when the save produced no ID or the service did not return Yes, so the
            // form state is refreshed in every non-early-return case.
            SetButtonsAndText();
            _dialogResult = DialogResult.OK;

        }

        /// <summary>
        /// Version 2 claim submitter. It uses the same checks and order as the V5 one, with the V2
        /// count, response type, save and submit calls.
        /// </summary>
        private void SubmitClaim_V2(ref frmSynchronousStatusInfo frm)
        {
            DialogResult dlgReturn = DialogResult.Cancel;
            if (!_claim.HasClaim)
                return;

            // Stops before any lookup when the 14-day rule fails.
            if (!Check14DayRule()) return;

            string personalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int clinicId = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime fromDate = DateTime.Now;

            // Only a claim with a stored creation date uses its own date, patient and clinic for
            // the earlier-claims check.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                fromDate = _claim.CreatedDate;
                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                    personalNo = _claim.FirstClaimRow["PatientID"].ToString();
                if (_claim.ClinicID > 0)
                    clinicId = _claim.ClinicID;
            }

            // A positive count of earlier unsent claims aborts with a warning, leaving
            // _dialogResult unchanged.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V2(clinicId, personalNo, fromDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();
            if ((_claim.SeClaimMessageID <= 0))
            {
                _claim.SetAdded(true, false, true, true);
                // claimResponse2Type is created from the estimated amount only if it does not
                // already exist.
                if (claimResponse2Type == null)
                {
                    decimal tmp = default(decimal);
                    claimResponse2Type = GetEmptyResponseType_V2(CalculateEstimatedAmount(ref tmp));
                }
                SaveValidatedClaimRequest_V2(true, false);
            }
            // Submits only when the claim has a positive message ID, possibly assigned by the save
            // just above.
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet resultSet = _claim.dsTVR;
                dlgReturn = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V2(orgNo, ref resultSet);
                _claim.dsTVR = resultSet;
                frm.Close();
            }
            // Only a Yes from the service leads to the confirmation and the audit record.
            if (dlgReturn == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, AuditTable.FunctionCall, 0, 0, AuditType.Unspecified, AuditEvent.OpusPrint_TVR_PatienID, AuditSeverity.Normal, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }
            SetButtonsAndText();
            _dialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Version 3 pre-assessment sender, with the V3 save and service calls.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V3(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                // Each count becomes null when its box is disabled. Enabled boxes must contain a
                // parseable integer.
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // Unsaved requests are validated and saved first so they can receive a message ID.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V3();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    // Gives the status form a chance to draw before the synchronous call.
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V3(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    // A non-empty Guid from the V3 call is taken as confirmation of the send.
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }

        }

        /// <summary>
        /// Version 3 claim submitter, with the V3 count, response type, save and submit calls.
        /// </summary>
        private void SubmitClaim_V3(ref frmSynchronousStatusInfo frm)
        {
            DialogResult dlgReturn = DialogResult.Cancel;
            if (!_claim.HasClaim)
                return;

            if (!Check14DayRule()) return;

            string personalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int clinicId = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime fromDate = DateTime.Now;

            // The stored creation date, patient ID and positive clinic ID override the session
            // defaults for the earlier-claims query.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                fromDate = _claim.CreatedDate;
                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                    personalNo = _claim.FirstClaimRow["PatientID"].ToString();
                if (_claim.ClinicID > 0)
                    clinicId = _claim.ClinicID;
            }

            // The earlier-claims check uses the V3 service method. Any count above zero stops the
            // submission.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V3(clinicId, personalNo, fromDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();
            if ((_claim.SeClaimMessageID <= 0))
            {
                _claim.SetAdded(true, false, true, true);
                // The default V3 response is built only when none exists yet.
                if (claimResponse3Type == null)
                {
                    decimal tmp = default(decimal);
                    claimResponse3Type = GetEmptyResponseType_V3(CalculateEstimatedAmount(ref tmp));
                }
                SaveValidatedClaimRequest_V3(true, false);
            }
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet resultSet = _claim.dsTVR;
                // The returned DataSet replaces the claim's copy, and the DialogResult decides
                // whether the confirmation follows.
                dlgReturn = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V3(orgNo, ref resultSet);
                _claim.dsTVR = resultSet;
                frm.Close();
            }
            if (dlgReturn == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, AuditTable.FunctionCall, 0, 0, AuditType.Unspecified, AuditEvent.OpusPrint_TVR_PatienID, AuditSeverity.Normal, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }
            SetButtonsAndText();
            _dialogResult = DialogResult.OK;

        }

        /// <summary>
        /// Version 4 claim submitter, with the V4 count, response type, save and submit calls.
        /// </summary>
        private void SubmitClaim_V4(ref frmSynchronousStatusInfo frm)
        {
            DialogResult dlgReturn = DialogResult.Cancel;
            if (!_claim.HasClaim)
                return;

            if (!Check14DayRule()) return;

            string personalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int clinicId = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime fromDate = DateTime.Now;

            // Claims without a creation date are checked against now, the active customer and the
            // active clinic.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                fromDate = _claim.CreatedDate;
                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                    personalNo = _claim.FirstClaimRow["PatientID"].ToString();
                if (_claim.ClinicID > 0)
                    clinicId = _claim.ClinicID;
            }

            // Uses the V4 count call. A positive result blocks submission until earlier claims are
            // sent.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V4(clinicId, personalNo, fromDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();
            if ((_claim.SeClaimMessageID <= 0))
            {
                _claim.SetAdded(true, false, true, true);
                // claimResponse4Type is filled with an empty V4 response from the estimated amount
                // if it is still null.
                if (claimResponse4Type == null)
                {
                    decimal tmp = default(decimal);
                    claimResponse4Type = GetEmptyResponseType_V4(CalculateEstimatedAmount(ref tmp));
                }
                SaveValidatedClaimRequest_V4(true, false);
            }
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet resultSet = _claim.dsTVR;
                // The V4 submit returns Yes on success and may hand back a new DataSet for the
                // claim.
                dlgReturn = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V4(orgNo, ref resultSet);
                _claim.dsTVR = resultSet;
                frm.Close();
            }
            if (dlgReturn == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, AuditTable.FunctionCall, 0, 0, AuditType.Unspecified, AuditEvent.OpusPrint_TVR_PatienID, AuditSeverity.Normal, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }
            SetButtonsAndText();
            _dialogResult = DialogResult.OK;

        }

        /// <summary>
        /// Version 4 pre-assessment sender, with the V4 save and service calls.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V4(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // Saves with V4 validation when the claim has no message ID yet.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V4();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    // The V4 result Guid decides whether the confirmation is shown. The DataSet is
                    // written back either way.
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V4(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        /// <summary>
        /// Version 7 pre-assessment sender, with the V7 save and service calls.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V7(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // The V7 save must yield a positive message ID, otherwise nothing is sent.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V7();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    // Synchronous V7 call. The status form stays open until it returns.
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V7(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        /// <summary>
        /// Version 6 pre-assessment sender, with the V6 save and service calls.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V6(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // Unsaved requests go through the V6 validation save before sending.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V6();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    // The V6 call returns a Guid, and an empty one means no confirmation is shown.
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V6(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                // The form state is refreshed and the result set to OK whenever a claim exists,
                // even if nothing was sent.
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }
    }
}
