/*
 * Sends a dental claim's pre-assessment request (versions V2 to V8) or its reimbursement claim
 * (versions V2 to V4) from the frmTVR2008 form. Each send method reads the active business and
 * employee, writes the form's inputs into _claim, and runs the version's validated save when the
 * claim has no SeClaimMessageID yet. It then re-checks that ID, shows the status form and calls
 * the matching _uiTVR2008Dental method, passing _claim.dsTVR by ref and storing the result back.
 * The submit methods first check the 14-day rule and look for earlier unsent claims. Afterwards
 * both kinds refresh the buttons and set _dialogResult to OK.
 */
using System;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.General;


namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {

        #region Send_V2

        /// <summary>
        /// Pre-assessment send for V2. If _claim.HasClaim is false, the method only computes local
        /// values and returns: nothing is saved or sent, the buttons are not refreshed and
        /// _dialogResult keeps its old value. infoFrm is passed by ref but is only shown and closed
        /// here, never replaced.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V2(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            // Dashes are stripped from the displayed personal number, so "1234-56" becomes
            // "123456" before it goes into the saved request.
            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            // An empty country code is treated the same as "SE" and keeps the personal number. Any
            // other code, including null (null differs from both literals), replaces it with the
            // employee's OrgNo.
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            // orgNo is read up front but only used for the send call further down.
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                // A disabled count box leaves its count null, so no value is passed for it. An
                // enabled box whose text is not a whole number makes int.Parse throw here, before
                // anything is saved.
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                // Writes the form values into _claim. clinicNo also goes through int.Parse, so a
                // non-numeric clinic number throws at this point. The V2 path passes no ATB
                // usage-count version and uses decimal.Zero as the last amount, where the later
                // versions pass GetSTBAmount().
                _claim.SaveDataAsPreAssessmentRequest_V2(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(),
                    GetATBAmount(), chkHighcostResetflag.Checked, decimal.Zero);

                // A claim with no message ID above zero has not been saved as a validated request
                // yet, so it is saved through the V2 validation first.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V2();
                }
                // This is a separate test, not an else, so it reads the ID again after the save
                // above. Only when an ID exists by now does the send run. Otherwise the send and
                // the confirmation are skipped, but the buttons are still refreshed and
                // _dialogResult still becomes OK.
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    // DoEvents pumps pending window messages so the status form can paint before
                    // the blocking web call starts.
                    Application.DoEvents();

                    // A property cannot be passed by ref in C#, so the dataset is copied to a
                    // local. The local is passed to the call and then written back, which lets
                    // _claim hold whichever dataset the call leaves in it.
                    var dsTVR = _claim.dsTVR;

                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V2(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    // An empty Guid from the send means no confirmation is shown. The method still
                    // goes on to refresh the buttons and set OK.
                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                // Runs after both the saved-and-sent case and the skipped-send case, so the form's
                // state is refreshed either way.
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V3

        /// <summary>
        /// Same flow as the V2 send. The difference is that it saves through the _V3 overload with
        /// the ATB usage-count version and the STB amount, then validates and sends through the V3
        /// methods.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V3(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                // Unlike V2, this call receives GetATBUsageCountVersion() and GetSTBAmount() in
                // place of decimal.Zero.
                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // Saves the validated request through the V3 validation when the claim has no
                    // message ID yet.
                    SaveValidatedPreassessmentRequest_V3();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V3 send takes the same ref-dataset round trip as V2: the local copy goes
                    // in and whatever comes back is stored on _claim.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V3(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V4

        /// <summary>
        /// Same flow as the V3 send. It saves through the same _V3 overload, but its validated save
        /// and its web send use the V4 methods.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V4(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                // The same _V3 overload and the same arguments as the V3 path, so the saved field
                // values match V3 for identical form input.
                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // This is where V4 first differs from V3: the validation step before sending
                    // uses the V4 method.
                    SaveValidatedPreassessmentRequest_V4();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V4 send, with the dataset copied out of and back into _claim around the
                    // ref call.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V4(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V5

        /// <summary>
        /// Same flow as the V4 send, with the validated save and the web send switched to the V5
        /// methods. The field values still go in through the _V3 save overload.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V5(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, 
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // The V5 validation runs only when no message ID exists yet.
                    SaveValidatedPreassessmentRequest_V5();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V5 send. Its Guid result decides whether the confirmation appears.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V5(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V6

        /// <summary>
        /// Same flow as the V5 send, using the V6 validated save and V6 web send after the shared
        /// _V3 field save.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V6(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // The V6 validation runs only for a claim without a message ID.
                    SaveValidatedPreassessmentRequest_V6();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V6 send, with the same ref-dataset round trip as the other versions.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V6(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V7

        /// <summary>
        /// Same flow as the V6 send, using the V7 validated save and V7 web send after the shared
        /// _V3 field save.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V7(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // The V7 validation runs only for a claim without a message ID.
                    SaveValidatedPreassessmentRequest_V7();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V7 send. An empty Guid result skips the confirmation.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V7(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Send_V8

        /// <summary>
        /// Same flow as the V7 send, using the V8 validated save and V8 web send after the shared
        /// _V3 field save.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V8(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;

            string personalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                personalNumber = _opusGlb.ActiveEmployee.OrgNo;
            }

            string orgNo = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value,
                    int.Parse(clinicNo), personalNumber, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(),
                    GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());

                if (_claim.SeClaimMessageID <= 0)
                {
                    // The V8 validation runs only for a claim without a message ID.
                    SaveValidatedPreassessmentRequest_V8();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();

                    var dsTVR = _claim.dsTVR;

                    // The V8 send. Its Guid result decides whether the confirmation appears.
                    Guid id = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V8(orgNo, ref dsTVR);
                    _claim.dsTVR = dsTVR;

                    infoFrm.Close();

                    if (id != Guid.Empty)
                    {
                        //Förhandsprövningen är skickad till FK
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }

                // Refreshes the buttons and sets OK after a V8 send, or after a skipped send, as
                // long as a claim exists.
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        #endregion

        #region Submit_V2

        /// <summary>
        /// Claim submission for V2. The guards run in order: no claim, then the 14-day rule, then
        /// earlier unsent claims. Any failed guard returns before anything is saved, the buttons
        /// are not refreshed and _dialogResult is not touched.
        /// </summary>
        private void SubmitClaim_V2(ref frmSynchronousStatusInfo frm)
        {
            // Starts as Cancel so that, when no send takes place, the confirmation and audit
            // record below are skipped.
            DialogResult result = DialogResult.Cancel;

            if (!_claim.HasClaim)
            {
                return;
            }
            if (!Check14DayRule())
            {
                return;
            }

            #region Kontroll av om det finns tidigare inskickade räkningar

            //Kontrollera att det inte finns tidigare räkningar som inte är inskickade
            string checkPatientID = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            // The active clinic number is always parsed, even when the claim supplies its own
            // ClinicID, so non-numeric text throws here. The patient ID default is the display
            // form of the personal number and is not stripped of dashes.
            int checkClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);

            // Defaults for a claim that has never been created: the current time, the active
            // customer and the active clinic.
            DateTime checkClaimCreatedDate = DateTime.Now;

            // A CreatedDate later than DateTime.MinValue marks an existing claim. Its own date,
            // patient and clinic then replace the defaults, so the earlier-claims check is
            // measured from the claim's creation rather than from now.
            if (_claim.CreatedDate > DateTime.MinValue)
            {
                checkClaimCreatedDate = _claim.CreatedDate;

                // The first claim row's PatientID replaces the default only when
                // Functions.NotDBNullString gives a non-empty string for it.
                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    checkPatientID = _claim.FirstClaimRow["PatientID"].ToString();
                }
                // A ClinicID of zero or less keeps the active business's clinic number.
                if (_claim.ClinicID > 0)
                {
                    checkClinicID = _claim.ClinicID;
                }
            }

            // Any count above zero blocks the submission with a warning telling the user to send
            // the earlier-dated unsent bills first. The final true argument is passed as it
            // stands.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V2(checkClinicID, checkPatientID, checkClaimCreatedDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            #endregion

            // The last treatment date is set on the claim before the save below, so the saved
            // request carries it.
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            // A claim without a message ID is first marked as added and saved through the
            // validated V2 save, which also needs a response object.
            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true, false, true, true); //Datum default, inget förskott, betalningsreferens 
                // The V2 response field keeps its value between calls. It is built only when it is
                // still null, from the result of CalculateEstimatedAmount with an estimate that
                // starts at zero.
                if (claimResponse2Type == null)
                {
                    decimal estimatedAmount = 0.0m;
                    claimResponse2Type = GetEmptyResponseType_V2(CalculateEstimatedAmount(ref estimatedAmount));
                }

                // The two flags are passed as they stand to the validated V2 save.
                SaveValidatedClaimRequest_V2(true, false);
            }
            // The ID is re-checked after the save. If it is still zero or less, no submission
            // happens, result stays Cancel, and the method only refreshes the buttons and sets OK.
            if (_claim.SeClaimMessageID > 0)
            {

                frm.Show();

                string orgNo = _opusGlb.ActiveBusiness.OrgNo;

                // The dataset is copied to a local because a property cannot be passed by ref. It
                // is written back after the call.
                var dsTVR = _claim.dsTVR;
                
                // The V2 submit-and-save call returns the DialogResult that decides whether the
                // confirmation and audit record follow.
                result = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V2(orgNo,ref dsTVR);
                _claim.dsTVR = dsTVR;

                // The is-check runs first, and the && skips the rest when it fails. The Data cast
                // and the actor comparison are therefore evaluated only for a PatientHandler, and
                // the refresh runs only when that handler shows this claim's patient.
                if (_opusGlb.ActiveCustomerHandler is PatientHandler &&
                    ((Actor)_opusGlb.ActiveCustomerHandler.Data).ActorID ==
                    this._claim.PatientActor_ID)
                {
                    // Starts the wait animation, then asks the patient handler to fetch messages
                    // for this claim's RequestID. The fetch method is named Async and its result
                    // is not awaited here.
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());

                    //Om detta är en patienthandler som visar aktuell patient, ska vi uppdatera meddelandelistan.
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(this._claim.RequestID);
                }

                // Closes the status form after the submission and the optional refresh.
                frm.Close();
            }

            // Only a Yes result shows the confirmation and writes an audit record.
            if (result == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                // The audit record carries the employee, business and customer actor IDs and is
                // logged as a low-severity MailSent process event on TreatmentPlan. Its text ends
                // with the customer's ActorID, for example "Print TVR PatientID 42" for actor 42.
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(((Actor)_opusGlb.ActiveEmployee).ActorID,
                    ((Actor)_opusGlb.ActiveBusiness).ActorID, ((Actor)_opusGlb.ActiveCustomer).ActorID,
                    AuditTable.TreatmentPlan, 0, 0, AuditType.Process, AuditEvent.MailSent, AuditSeverity.Low, 
                    "Print TVR PatientID " + ((Actor)_opusGlb.ActiveCustomer).ActorID , false));
            }

            // Reached whenever the guards passed, whether or not the submission returned Yes, so
            // the form always reflects the saved state.
            SetButtonsAndText();

            _dialogResult = DialogResult.OK;
        }

        #endregion

        #region Submit_V3

        /// <summary>
        /// Same guards and flow as the V2 submission. The earlier-claims count, the response field,
        /// the validated save and the submit call are the V3 versions.
        /// </summary>
        private void SubmitClaim_V3(ref frmSynchronousStatusInfo frm)
        {
            DialogResult result = DialogResult.Cancel;

            if (!_claim.HasClaim)
            {
                return;
            }
            if (!Check14DayRule())
            {
                return;
            }

            #region Kontroll av om det finns tidigare inskickade räkningar

            //Kontrollera att det inte finns tidigare räkningar som inte är inskickade
            string checkPatientID = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int checkClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);

            DateTime checkClaimCreatedDate = DateTime.Now;

            if (_claim.CreatedDate > DateTime.MinValue)
            {
                checkClaimCreatedDate = _claim.CreatedDate;

                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    checkPatientID = _claim.FirstClaimRow["PatientID"].ToString();
                }
                if (_claim.ClinicID > 0)
                {
                    checkClinicID = _claim.ClinicID;
                }
            }

            // The V3 count of earlier unsent claims, checked from the same clinic, patient and
            // date values as V2.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V3(checkClinicID, checkPatientID, checkClaimCreatedDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            #endregion

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true, false, true, true); //Datum default, inget förskott, betalningsreferens 
                // The response field is separate for each version, so the V3 one is built on first
                // use even if the V2 one already exists.
                if (claimResponse3Type == null)
                {
                    decimal estimatedAmount = 0.0m;
                    claimResponse3Type = GetEmptyResponseType_V3(CalculateEstimatedAmount(ref estimatedAmount));
                }

                SaveValidatedClaimRequest_V3(true, false);
            }
            if (_claim.SeClaimMessageID > 0)
            {

                frm.Show();

                string orgNo = _opusGlb.ActiveBusiness.OrgNo;

                var dsTVR = _claim.dsTVR;

                // The V3 submit-and-save call. Its result controls the confirmation and audit
                // below.
                result = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V3(orgNo, ref dsTVR);

                _claim.dsTVR = dsTVR;

                if (_opusGlb.ActiveCustomerHandler is PatientHandler &&
                    ((Actor)_opusGlb.ActiveCustomerHandler.Data).ActorID ==
                    this._claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());

                    //Om detta är en patienthandler som visar aktuell patient, ska vi uppdatera meddelandelistan.
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(this._claim.RequestID);
                }

                frm.Close();
            }

            // As in V2, only a Yes result produces the confirmation and the audit record.
            if (result == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(((Actor)_opusGlb.ActiveEmployee).ActorID,
                    ((Actor)_opusGlb.ActiveBusiness).ActorID, ((Actor)_opusGlb.ActiveCustomer).ActorID,
                    AuditTable.TreatmentPlan, 0, 0, AuditType.Process, AuditEvent.MailSent, AuditSeverity.Low,
                    "Print TVR PatientID " + ((Actor)_opusGlb.ActiveCustomer).ActorID, false));
            }

            SetButtonsAndText();

            _dialogResult = DialogResult.OK;

        }

        #endregion

        #region Submit_V4

        /// <summary>
        /// Same guards and flow as the V3 submission, using the V4 earlier-claims count, V4
        /// response field, V4 validated save and V4 submit call.
        /// </summary>
        private void SubmitClaim_V4(ref frmSynchronousStatusInfo frm)
        {
            DialogResult result = DialogResult.Cancel;

            if (!_claim.HasClaim)
            {
                return;
            }
            if (!Check14DayRule())
            {
                return;
            }

            #region Kontroll av om det finns tidigare inskickade räkningar

            //Kontrollera att det inte finns tidigare räkningar som inte är inskickade
            string checkPatientID = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
            int checkClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);

            DateTime checkClaimCreatedDate = DateTime.Now;

            if (_claim.CreatedDate > DateTime.MinValue)
            {
                checkClaimCreatedDate = _claim.CreatedDate;

                if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
                {
                    checkPatientID = _claim.FirstClaimRow["PatientID"].ToString();
                }
                if (_claim.ClinicID > 0)
                {
                    checkClinicID = _claim.ClinicID;
                }
            }

            // The V4 count of earlier unsent claims. Any count above zero stops the submission
            // before anything is saved.
            if (_opusGlb.DentalWebService.CountPreviousClaims_V4(checkClinicID, checkPatientID, checkClaimCreatedDate, true) > 0)
            {
                UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan du kan fortsätta!");
                return;
            }

            #endregion

            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

            if (_claim.SeClaimMessageID <= 0)
            {
                _claim.SetAdded(true, false, true, true); //Datum default, inget förskott, betalningsreferens 
                // The V4 response field is built only while it is null, from the estimated amount
                // that starts at zero.
                if (claimResponse4Type == null)
                {
                    decimal estimatedAmount = 0.0m;
                    claimResponse4Type = GetEmptyResponseType_V4(CalculateEstimatedAmount(ref estimatedAmount));
                }

                SaveValidatedClaimRequest_V4(true, false);
            }
            if (_claim.SeClaimMessageID > 0)
            {

                frm.Show();

                string orgNo = _opusGlb.ActiveBusiness.OrgNo;

                var dsTVR = _claim.dsTVR;

                // The V4 submit-and-save call, with the same ref-dataset round trip as the earlier
                // versions.
                result = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V4(orgNo, ref dsTVR);

                _claim.dsTVR = dsTVR;

                if (_opusGlb.ActiveCustomerHandler is PatientHandler &&
                    ((Actor)_opusGlb.ActiveCustomerHandler.Data).ActorID ==
                    this._claim.PatientActor_ID)
                {
                    _opusGlb.StartFKInfoWaitAnimation(this, new EventArgs());

                    //Om detta är en patienthandler som visar aktuell patient, ska vi uppdatera meddelandelistan.
                    ((PatientHandler)_opusGlb.ActiveCustomerHandler).GetMessageFromFKAsync(this._claim.RequestID);
                }

                frm.Close();
            }

            // Only a Yes result from the V4 call shows the confirmation and adds the audit record.
            if (result == DialogResult.Yes)
            {
                UserMessage.ShowInformation(this, "Ersättningsbegäran är skickad till FK");
                _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(((Actor)_opusGlb.ActiveEmployee).ActorID,
                    ((Actor)_opusGlb.ActiveBusiness).ActorID, ((Actor)_opusGlb.ActiveCustomer).ActorID,
                    AuditTable.TreatmentPlan, 0, 0, AuditType.Process, AuditEvent.MailSent, AuditSeverity.Low,
                    "Print TVR PatientID " + ((Actor)_opusGlb.ActiveCustomer).ActorID, false));
            }

            // As in the other versions, the buttons are refreshed and OK is set once the guards
            // have passed, whatever the submission returned.
            SetButtonsAndText();

            _dialogResult = DialogResult.OK;

        }

        #endregion
    }
}
