/*
 * Submits and saves dental reimbursement claims for the form's current `_claim` and validates the
 * form input that goes with them. Each `SubmitClaim_V5`–`V8` method runs the same sequence. It
 * checks preconditions, blocks if earlier-dated claims are still unsent, saves the claim if it has
 * no `SeClaimMessageID` yet, then submits it through `_uiTVR2008Dental` while the passed status
 * form is shown. The `SaveValidatedClaimRequest_V2`–`V4` methods either create a full claim record
 * with generated comments or update the existing one, then refresh the form. Shared state is
 * `_claim`, the per-version `claimResponse*` fields and `_dialogResult`, which the submit and save
 * paths set to OK. `verifyToothCount` and `GetMaxUsableAtb` check tooth counts, the pre-assessment
 * reason and whether to offer the patient's ATB allowances before a claim goes out.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Extensions;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using o = OPUS;
using og = OPUS.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        #region Event region

        /// <summary>
        /// Submits through the V5 service calls. `frm` is shown only while the actual submission
        /// runs, which happens only if the claim has a `SeClaimMessageID` after the optional save
        /// step. If saving yields no ID, nothing is submitted, no success message appears, but
        /// buttons are still refreshed and `_dialogResult` still ends as OK.
        /// </summary>
        private void SubmitClaim_V5(ref OPUS.UI.General.frmSynchronousStatusInfo frm)
        {
            // Starts as Cancel so the success message and audit record below are skipped on every
            // path where the submit call is never reached.
            System.Windows.Forms.DialogResult _dir = System.Windows.Forms.DialogResult.Cancel;
            // These early returns leave `_dialogResult` and the buttons untouched, unlike the
            // normal end of the method.
            if (_claim.HasClaim == false)
                return;

            // If `Check14DayRule` fails, the method returns here and the earlier-claims check is
            // never made.
            if (Check14DayRule() == false)
                return;

            // Defaults come from the active customer and business. `int.Parse` throws if
            // `ClinicNo` is not a valid integer, before any other work is done.
            string sPatientPersonalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int _nClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);


            // A claim with a real creation date (anything above `DateTime.MinValue`) is checked
            // against its own date, patient and clinic instead of now and the active ones. So a
            // reopened claim only counts claims older than itself.
            DateTime UseThisDate = DateTime.Now;           
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                UseThisDate = _claim.CreatedDate;
                // The stored `PatientID` replaces the active customer's number only when it is
                // neither DBNull nor empty.
                if (og.Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    // This value is used as stored, whereas the active-customer default is the
                    // displayed form.
                    sPatientPersonalNo = _claim.FirstClaimRow["PatientID"].ToString();    
                }
                // A `ClinicID` of 0 or less on the claim keeps the active business's clinic
                // number.
                if (_claim.ClinicID > 0)
                {
                    _nClinicID = _claim.ClinicID;
                }
            }

            // Any positive count blocks submission. The warning tells the user that claims dated
            // earlier have not been sent and must be sent first.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V5(_nClinicID, sPatientPersonalNo, UseThisDate, true) > 0)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            // Recomputed before saving so the saved and submitted claim carries the current last
            // treatment date.
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            // An ID of 0 or below means the claim has not been saved yet. The records are marked
            // as added so the save below inserts them rather than updating.
            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true/*newClaimRecord*/, false/*registrationRecord*/, true/*detachedRecords*/, true/*rowStateAdded*/);
                // An existing response object is kept; only a missing one is replaced by an empty
                // response seeded with the estimated amount.
                if (claimResponse4Type_V5 == null)
                {
                    // Validate contains calculation of totprice and sets that value in the object
                    // We want to get the amount changed so we emulate this function and get the change in amount  
                    decimal oldAmount = 0;
                    // `CalculateEstimatedAmount` receives `oldAmount` by ref. Only its return
                    // value is used here, so whatever it writes to `oldAmount` is discarded.
                    claimResponse4Type_V5 = GetEmptyResponseType_V5(CalculateEstimatedAmount(ref oldAmount));
                }


                // Saves with `createClaimRecord` true and `showSaveMsg` false, so no save
                // confirmation pops up in the middle of a submit.
                this.SaveValidatedClaimRequest_V5(true, false);
            }

            // Tested again rather than using else, because the save above is what assigns the ID.
            // A failed save leaves it at 0 or less and skips submission.
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet claimDataSet = _claim.dsTVR;
                // A property cannot be passed by ref in C#, so the dataset goes through a local.
                // The possibly replaced dataset is then written back to the claim.
                _dir = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V5(orgNo, ref claimDataSet);
                _claim.dsTVR = claimDataSet;

                // A reply is fetched only when the active customer handler is a `PatientHandler`
                // for this same patient. The wait animation starts first and the fetch is keyed by
                // the claim's `RequestID`.
                if (_opusGlb.ActiveCustomerHandler is PatientHandler && _opusGlb.ActiveCustomerHandler.Data.ActorID == _claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(_claim.RequestID);
                }

                // Closed after the submit call and the optional async request start, so the status
                // form covers the synchronous part only.
                frm.Close();
            }

            // Only a Yes result from the submit call counts as sent. It triggers the confirmation
            // and an audit record built from the active employee, business and customer IDs.
            if (_dir == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, o.Main.AuditTable.Actor, 0, 0, o.Main.AuditType.Print, o.Main.AuditEvent.FKPrintTVR, AuditSeverity.Information, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }
            // Reached on every path past the earlier-claims check, including when nothing was
            // submitted.
            this.SetButtonsAndText();
            this._dialogResult = DialogResult.OK;            
        }

        /// <summary>
        /// Same sequence as `SubmitClaim_V5`, but it uses the V6 count, save and submit calls and
        /// keeps its response in `claimResponse4Type_V6`.
        /// </summary>
        private void SubmitClaim_V6(ref OPUS.UI.General.frmSynchronousStatusInfo frm)
        {
            System.Windows.Forms.DialogResult _dir = System.Windows.Forms.DialogResult.Cancel;
            if (_claim.HasClaim == false)
                return;

            if (Check14DayRule() == false)
                return;

            string sPatientPersonalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            // `int.Parse` throws on a non-numeric `ClinicNo`, as in every version.
            int _nClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);


            DateTime UseThisDate = DateTime.Now;
            // A claim with a creation date uses its own date, patient and clinic for the
            // earlier-claims count.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                UseThisDate = _claim.CreatedDate;
                if (og.Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    sPatientPersonalNo = _claim.FirstClaimRow["PatientID"].ToString();
                }
                if (_claim.ClinicID > 0)
                {
                    _nClinicID = _claim.ClinicID;
                }
            }

            // A positive V6 count stops submission with a warning.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V6(_nClinicID, sPatientPersonalNo, UseThisDate, true) > 0)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            // Unsaved claims are marked as added and saved first; the V6 response field is seeded
            // only if null.
            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true/*newClaimRecord*/, false/*registrationRecord*/, true/*detachedRecords*/, true/*rowStateAdded*/);
                if (claimResponse4Type_V6 == null)
                {
                    // Validate contains calculation of totprice and sets that value in the object
                    // We want to get the amount changed so we emulate this function and get the change in amount  
                    decimal oldAmount = 0;
                    // Only the returned estimate is used; `oldAmount` is discarded.
                    claimResponse4Type_V6 = GetEmptyResponseType_V6(CalculateEstimatedAmount(ref oldAmount));
                }

                this.SaveValidatedClaimRequest_V6(true, false);
            }

            // Submission runs only if the save produced a `SeClaimMessageID`.
            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet claimDataSet = _claim.dsTVR;
                // The dataset round-trips through a local because it is passed by ref.
                _dir = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V6(orgNo, ref claimDataSet);
                _claim.dsTVR = claimDataSet;

                // The asynchronous reply fetch only runs when the active handler is this claim's
                // patient.
                if (_opusGlb.ActiveCustomerHandler is PatientHandler && _opusGlb.ActiveCustomerHandler.Data.ActorID == _claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(_claim.RequestID);
                }

                frm.Close();
            }

            // Only Yes produces the confirmation and audit record.
            if (_dir == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, o.Main.AuditTable.Actor, 0, 0, o.Main.AuditType.Print, o.Main.AuditEvent.FKPrintTVR, AuditSeverity.Information, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }

            this.SetButtonsAndText();
            this._dialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Same sequence as the V5 path, using the V7 calls and the `claimResponse5Type_V7` field.
        /// </summary>
        private void SubmitClaim_V7(ref OPUS.UI.General.frmSynchronousStatusInfo frm)
        {
            System.Windows.Forms.DialogResult _dir = System.Windows.Forms.DialogResult.Cancel;
            if (_claim.HasClaim == false)
                return;

            if (Check14DayRule() == false)
                return;

            string sPatientPersonalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int _nClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);


            DateTime UseThisDate = DateTime.Now;
            // A creation date above `MinValue` switches the check to the claim's own date, patient
            // and clinic.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                UseThisDate = _claim.CreatedDate;
                if (og.Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    sPatientPersonalNo = _claim.FirstClaimRow["PatientID"].ToString();
                }
                if (_claim.ClinicID > 0)
                {
                    _nClinicID = _claim.ClinicID;
                }
            }

            // A positive V7 count blocks submission.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V7(_nClinicID, sPatientPersonalNo, UseThisDate, true) > 0)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true/*newClaimRecord*/, false/*registrationRecord*/, true/*detachedRecords*/, true/*rowStateAdded*/);
                // The empty V7 response is created only when none exists, seeded with the
                // estimated amount.
                if (claimResponse5Type_V7 == null)
                {
                    // Validate contains calculation of totprice and sets that value in the object
                    // We want to get the amount changed so we emulate this function and get the change in amount  
                    decimal oldAmount = 0;
                    claimResponse5Type_V7 = GetEmptyResponseType_V7(CalculateEstimatedAmount(ref oldAmount));
                }

                // This save must assign `SeClaimMessageID` for the submission below to run.
                this.SaveValidatedClaimRequest_V7(true, false);
            }

            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet claimDataSet = _claim.dsTVR;
                // The V7 submit may replace the dataset, which is then written back to the claim.
                _dir = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V7(orgNo, ref claimDataSet);
                _claim.dsTVR = claimDataSet;

                if (_opusGlb.ActiveCustomerHandler is PatientHandler && _opusGlb.ActiveCustomerHandler.Data.ActorID == _claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(_claim.RequestID);
                }

                frm.Close();
            }

            // Anything other than Yes, including the initial Cancel, skips the message and audit.
            if (_dir == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, o.Main.AuditTable.Actor, 0, 0, o.Main.AuditType.Print, o.Main.AuditEvent.FKPrintTVR, AuditSeverity.Information, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }

            this.SetButtonsAndText();
            this._dialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Same sequence as the V5 path, using the V8 calls and the `claimResponse6Type_V8` field.
        /// </summary>
        private void SubmitClaim_V8(ref OPUS.UI.General.frmSynchronousStatusInfo frm)
        {
            System.Windows.Forms.DialogResult _dir = System.Windows.Forms.DialogResult.Cancel;
            if (_claim.HasClaim == false)
                return;

            if (Check14DayRule() == false)
                return;

            string sPatientPersonalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int _nClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);

            DateTime UseThisDate = DateTime.Now;            
            // An existing claim uses its creation date and stored patient and clinic instead of
            // the current ones.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                UseThisDate = _claim.CreatedDate;
                if (og.Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    sPatientPersonalNo = _claim.FirstClaimRow["PatientID"].ToString();    
                }
                if (_claim.ClinicID > 0)
                {
                    _nClinicID = _claim.ClinicID;
                }
            }

            // A positive V8 count blocks submission.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V8(_nClinicID, sPatientPersonalNo, UseThisDate, true) > 0)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true/*newClaimRecord*/, false/*registrationRecord*/, true/*detachedRecords*/, true/*rowStateAdded*/);
                // The empty V8 response is only created when the field is null.
                if (claimResponse6Type_V8 == null)
                {
                    // Validate contains calculation of totprice and sets that value in the object
                    // We want to get the amount changed so we emulate this function and get the change in amount  
                    decimal oldAmount = 0;
                    claimResponse6Type_V8 = GetEmptyResponseType_V8(CalculateEstimatedAmount(ref oldAmount));
                }

                // Saves without showing a message; success is judged by the ID check below.
                this.SaveValidatedClaimRequest_V8(true, false);
            }

            if (_claim.SeClaimMessageID > 0)
            {
                frm.Show();
                string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                DataSet claimDataSet = _claim.dsTVR;
                // The dataset is passed by ref and written back after the V8 submit.
                _dir = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V8(orgNo, ref claimDataSet);
                _claim.dsTVR = claimDataSet;

                if (_opusGlb.ActiveCustomerHandler is PatientHandler && _opusGlb.ActiveCustomerHandler.Data.ActorID == _claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(_claim.RequestID);
                }

                frm.Close();
            }

            // Only Yes records the audit event and confirms sending.
            if (_dir == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID, _opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveCustomer.ActorID, o.Main.AuditTable.Actor, 0, 0, o.Main.AuditType.Print, o.Main.AuditEvent.FKPrintTVR, AuditSeverity.Information, "Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), false));
            }

            this.SetButtonsAndText();
            this._dialogResult = DialogResult.OK;
        }

        #endregion Event region

        #region Method region

        #region Save methods

        /// <summary>
        /// Method to save data from invalid Request, when the validation from FKFi has return valid        
        /// ValidateClaimsRequest_V2
        /// </summary>
        private void SaveValidatedClaimRequest_V2(bool createClaimRecord, bool showSaveMsg)
        {
            // Without a claim the method does nothing, and neither `_dialogResult` nor the form is
            // touched.
            if (_claim.HasClaim)
            {
                // A new `RequestID` is assigned only when it is empty. Submit methods later use
                // this ID to fetch the reply, so it must exist before saving.
                if (_claim.RequestID == System.Guid.Empty)
                    _claim.RequestID = Guid.NewGuid();

                var claimRowState = _claim.FirstClaimRow.RowState;

                // Set before either save branch, so both the create and the update path persist
                // the current ATB values.
                _claim.ATBUsageCount = GetATBUsageCount();
                _claim.ATBAmount = GetATBAmount();

                // True builds comments and passes employee, business, customer and user IDs to the
                // full overload. False calls the short overload with only the dataset and
                // response.
                if (createClaimRecord)
                {
                    int patientId = 0;
                    decimal atbAmount = GetATBAmount();
                    // `Enumerable.First` throws `InvalidOperationException` if the claim has no
                    // treatments, so a record can only be created for a claim with at least one
                    // treatment.
                    string treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    string comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // A zero ATB amount adds nothing. For example, an amount of 400 appends ",
                    // ATB: 400 kr" to the comment.
                    if (atbAmount != 0)
                        comment += ", ATB: " + atbAmount.ToString() + " kr";
                    string comment2 = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;
                    // `patientId` stays 0 when the returned Customer table has no rows; otherwise
                    // it takes the first row's `ActorID`.
                    System.Data.DataSet ds = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    if (ds.Tables["Customer"].Rows.Count > 0)
                        patientId = SQLExtensionClass.FirstRowOrDefault<int>(ds, "Customer", "ActorID");
                    // Any status other than Unset is overwritten with `PreAssessmentProposal`;
                    // Unset claims keep Unset.
                    if (_claim.PreAssessmentClaimStatus != OPUS.Main.PreAssessmentClaimStatusType.Unset)
                        _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.PreAssessmentProposal;

                    // The returned dataset replaces the claim's dataset. The amount is read from
                    // `claimResponse2Type`, so that field must be non-null here or a
                    // `NullReferenceException` follows.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(
                        _claim.dsTVR,
                        this.claimResponse2Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        patientId,
                        comment,
                        comment2,
                        _opusGlb.ActiveUser.UserID,
                        claimResponse2Type.claimamount,
                        atbAmount,
                        false);

                    this._dialogResult = DialogResult.OK;
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type);
                    this._dialogResult = DialogResult.OK;
                }
                // Success is judged by whether the claim now has a `SeClaimMessageID` above 0.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0)
                        UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else
                        UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }                
                // Buttons are refreshed first, then the form fields are reloaded from the claim if
                // it still has one.
                this.SetButtonsAndText();
                if (_claim.HasClaim == true)
                {
                    fillFormData(_claim);                    
                }
            }
        }

        /// <summary>
        /// Method to save data from invalid Request, when the validation from FKFi has return valid        
        /// ValidateClaimsRequest_V3
        /// </summary>
        private void SaveValidatedClaimRequest_V3(bool createClaimRecord, bool showSaveMsg)
        {
            // Like the V2 save, but it also stores `ATBUsageCountVersion` and the STB amount and
            // cause, and passes `stbAmount` to the save.
            if (_claim.HasClaim)
            {
                // A `RequestID` is created only if missing, so an existing request keeps its ID
                // across saves.
                if (_claim.RequestID == System.Guid.Empty)
                    _claim.RequestID = Guid.NewGuid();

                var claimRowState = _claim.FirstClaimRow.RowState;

                // All five values are taken from the form before branching, so both save paths
                // persist them.
                _claim.ATBUsageCount = GetATBUsageCount();
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();

                if (createClaimRecord)
                {
                    int patientId = 0;
                    decimal atbAmount = GetATBAmount();
                    decimal stbAmount = GetSTBAmount();
                    // Throws if the claim has no treatments, because `First` needs at least one
                    // element.
                    string treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    string comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Each allowance is appended only when nonzero. For example, ATB 0 and STB 250
                    // gives only ", STB: 250 kr".
                    if (atbAmount != 0)
                        comment += ", ATB: " + atbAmount.ToString() + " kr";
                    if (stbAmount != 0)
                        comment += ", STB: " + stbAmount.ToString() + " kr";
                    string comment2 = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;
                    System.Data.DataSet ds = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    // Without a Customer row, `patientId` is passed on as 0.
                    if (ds.Tables["Customer"].Rows.Count > 0)
                        patientId = SQLExtensionClass.FirstRowOrDefault<int>(ds, "Customer", "ActorID");
                    // A non-Unset pre-assessment status is reset to `PreAssessmentProposal` before
                    // saving.
                    if (_claim.PreAssessmentClaimStatus != OPUS.Main.PreAssessmentClaimStatusType.Unset)
                        _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.PreAssessmentProposal;
                    // `claimResponse3Type` must be non-null, since its `claimamount` is read for
                    // the call.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(
                        _claim.dsTVR,
                        this.claimResponse3Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        patientId,
                        comment,
                        comment2,
                        _opusGlb.ActiveUser.UserID,
                        claimResponse3Type.claimamount,
                        atbAmount,
                        false,
                        stbAmount);

                    this._dialogResult = DialogResult.OK;
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR, claimResponse3Type);
                    this._dialogResult = DialogResult.OK;
                }
                // The message depends only on whether a `SeClaimMessageID` above 0 exists after
                // the save.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0)
                        UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else
                        UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }                
                this.SetButtonsAndText();
                // Refills the form from the saved claim so the displayed data matches what was
                // stored.
                if (_claim.HasClaim == true)
                {
                    fillFormData(_claim);                    
                }
            }
        }

        /// <summary>
        /// Method to save data from invalid Request, when the validation from FKFi has return valid        
        /// ValidateClaimsRequest_V4
        /// </summary>
        private void SaveValidatedClaimRequest_V4(bool createClaimRecord, bool showSaveMsg)
        {
            // Identical in flow to the V3 save, but it uses `claimResponse4Type` and the V4 save
            // calls.
            if (_claim.HasClaim)
            {
                // The `RequestID` is generated only when empty.
                if (_claim.RequestID == System.Guid.Empty)
                    _claim.RequestID = Guid.NewGuid();

                var claimRowState = _claim.FirstClaimRow.RowState;

                // The form's ATB and STB values are copied to the claim before either save path
                // runs.
                _claim.ATBUsageCount = GetATBUsageCount();
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();

                if (createClaimRecord)
                {
                    int patientId = 0;
                    decimal atbAmount = GetATBAmount();
                    decimal stbAmount = GetSTBAmount();
                    // Requires at least one treatment; `First` throws otherwise.
                    string treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    string comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Nonzero ATB and STB amounts are appended in that order, each with a "kr"
                    // suffix.
                    if (atbAmount != 0)
                        comment += ", ATB: " + atbAmount.ToString() + " kr";
                    if (stbAmount != 0)
                        comment += ", STB: " + stbAmount.ToString() + " kr";
                    string comment2 = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;
                    System.Data.DataSet ds = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    // `patientId` defaults to 0 when no Customer row comes back.
                    if (ds.Tables["Customer"].Rows.Count > 0)
                        patientId = SQLExtensionClass.FirstRowOrDefault<int>(ds, "Customer", "ActorID");
                    // Any set pre-assessment status becomes `PreAssessmentProposal`.
                    if (_claim.PreAssessmentClaimStatus != OPUS.Main.PreAssessmentClaimStatusType.Unset)
                        _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.PreAssessmentProposal;
                    // Reads `claimResponse4Type.claimamount`, so `claimResponse4Type` must be
                    // non-null.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(
                        _claim.dsTVR,
                        this.claimResponse4Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        patientId,
                        comment,
                        comment2,
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type.claimamount,
                        atbAmount,
                        false,
                        stbAmount);

                    this._dialogResult = DialogResult.OK;
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR, claimResponse4Type);
                    this._dialogResult = DialogResult.OK;
                }
                // Shows saved or not-saved depending on the resulting `SeClaimMessageID`.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0)
                        UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else
                        UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }
                this.SetButtonsAndText();
                // The form data is refreshed only while the claim still exists.
                if (_claim.HasClaim == true)
                {
                    fillFormData(_claim);                    
                }
            }
        }
        #endregion Save methods

        #region Get data methods        
        /// <summary>
        /// Returns false when tooth counts are missing, when the user cancels the ATB question, or
        /// when a pre-assessment mode lacks a reason. A Yes to the ATB question checks ATB boxes
        /// through `SetATBCheckedOnAmount` as a side effect, even when the method returns true.
        /// </summary>
        private bool verifyToothCount(bool askUserAboutATB = false)
        {
            // Counts are enforced only while either box is enabled; then both must be non-blank
            // after trimming.
            if (txtTeethCount.Enabled || txtUntreatedTeethCount.Enabled)
            {
                if (txtTeethCount.Text.Trim() == "" || txtUntreatedTeethCount.Text.Trim() == "")
                {
                    UserMessage.ShowError("Antal tänder måste fyllas i!");
                    return false;
                }
            }

            // The ATB question is asked only when the caller requests it and the patient's
            // eligibility status is true.
            if (askUserAboutATB && _ph.FkPatientData.EligibilityStatus == true)
            {
                int patientATBUsageCount = GetATBUsageCount();
                // The prompt appears only when more allowance uses are available than are already
                // in use. For example, max 2 and usage 1 asks about extending to both.
                if (GetMaxUsableAtb() > patientATBUsageCount)
                {
                    System.Windows.Forms.DialogResult dr = System.Windows.Forms.DialogResult.No;
                    // When the total price is below the available ATB, the prompt text adds a note
                    // that the price is lower than the requested amount. Otherwise the choices are
                    // the same.
                    if (_claim.CalculateTotPrice() >= GetAvailableATB())
                    {
                        // A usage count of 0 gets the "still has its allowance" wording; a nonzero
                        // count gets the "extend to both" wording.
                        if (patientATBUsageCount == 0)
                            dr = UserMessage.ShowQuestionCancel("Patienten har kvar sitt allmänna tandvårdsbidrag.\nVill du utnyttja detta i samband med denna ersättningsbegäran?");
                        else
                            dr = UserMessage.ShowQuestionCancel("Patienten utnyttjar bara en del av sitt allmänna tandvårdsbidrag.\nVill du utöka till att utnyttja båda bidragen i samband med denna ersättningsbegäran?");
                        // No continues unchanged, Yes checks the ATB amounts, and Cancel aborts
                        // the whole check with false.
                        switch (dr)
                        {
                            case DialogResult.No:
                                break;

                            case DialogResult.Yes:
                                SetATBCheckedOnAmount();
                                break;

                            case DialogResult.Cancel:
                                return false;
                        }
                    }
                    else
                    {
                        if (patientATBUsageCount == 0)
                            dr = UserMessage.ShowQuestionCancel("Patienten har kvar sitt allmänna tandvårdsbidrag.\nOBS! Åtgärdernas pris är lägre än begärt ATB-belopp.\nVill du utnyttja detta i samband med denna ersättningsbegäran?");
                        else
                            dr = UserMessage.ShowQuestionCancel("Patienten utnyttjar bara en del av sitt allmänna tandvårdsbidrag.\nOBS! Åtgärdernas pris är lägre än begärt ATB-belopp.\nVill du utöka till att utnyttja båda bidragen i samband med denna ersättningsbegäran?");
                        // Same three outcomes as the branch above.
                        switch (dr)
                        {
                            case DialogResult.No:
                                break;

                            case DialogResult.Yes:
                                SetATBCheckedOnAmount();
                                break;

                            case DialogResult.Cancel:
                                return false;
                        }
                    }
                }
            }

            // An empty reason is rejected only in the NewPreAssessment and
            // ClarificationToPreAssessment modes, and focus moves to that box.
            if (txtPreAssessmentReason.Text == "")
            {
                if(_claimMode == OPUS.Main.FKClaimMode.NewPreAssessment || _claimMode == OPUS.Main.FKClaimMode.ClarificationToPreAssessment)
                {
                    UserMessage.ShowWarning("Du måste fylla i Orsak till förhandsprövningen");
                    txtPreAssessmentReason.Focus();
                    return false;
                }
            }


            return true;
        }

        /// <summary>
        /// Counts how many allowance uses the patient can still draw, from the two amounts and used
        /// flags in `FkPatientData`.
        /// </summary>
        private int GetMaxUsableAtb()
        {
            int atbUsageCount = GetATBUsageCountVersion();
            int eligibleUseCount = 0;

            // The first allowance adds 1 when its amount is positive and it is unused; both
            // branches add the same.
            if (_ph.FkPatientData.Amount1 > 0 && _ph.FkPatientData.Used1 == false)
            {
                if (atbUsageCount < 2)
                    eligibleUseCount++;
                else
                    eligibleUseCount++;
            }

            // The second allowance adds 1 when the usage-count version is below 2, or 2 otherwise.
            // For example, version 2 with both allowances available gives 1 + 2 = 3, while version
            // 0 gives 2.
            if (_ph.FkPatientData.Amount2 > 0 && _ph.FkPatientData.Used2 == false)
            {
                if (atbUsageCount < 2)
                    eligibleUseCount++;
                else
                    eligibleUseCount += 2;
            }

            return eligibleUseCount;
        }

        #endregion Get data methods
        
        /// <summary>
        /// For the active customer, returns the displayed personal number with hyphens removed. For
        /// any other actor, it returns whatever the main web service returns, without that removal.
        /// </summary>
        private string GetPatientPersonalNo(int actorID)
        {
            string sPersonalNo = "";
            if (_opusGlb.ActiveCustomer.ActorID == actorID)
                sPersonalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo.Replace("-", "");
            else
                sPersonalNo = _opusGlb.MainWebService.GetMainActorDisplayedPersonalNo(actorID);
            return sPersonalNo;
        }


        #endregion Method region		
    }
}
