/*
 * Saves validated preassessments and reimbursement claims for the dental claim form, and runs the
 * combined validate, save and submit flow, with one method per service version from V2 to V8. Each
 * save method works on the shared _claim message. When that version's cached response field is
 * still null, it builds an empty response first, and for preassessments it also stores the claim
 * as unvalidated. It then writes through _uiTVR2008Dental, replaces _claim.dsTVR with the returned
 * data set, stages OK in _dialogResult and reloads the form. The super-validate methods apply the
 * 14-day rule, then either submit an already validated claim or validate, save and submit, and
 * finally close the form with the staged result.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Extensions;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        #region Variables and consts

        /// <summary>
        /// Cached validation responses, one field per service version. Each method reads and writes
        /// only its own version's field. Null means no response is held yet, and the save methods
        /// then build an empty one before writing.
        /// </summary>
        private OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponse2Type = null;
        private OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponse3Type = null;
        private OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponse4Type = null;
        /// <summary>
        /// The V5 and V6 fields use the same type name as claimResponse4Type but come from
        /// different namespaces, so the three are distinct, non-interchangeable types.
        /// </summary>
        private OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponse4Type_V5 = null;
        private OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type claimResponse4Type_V6 = null;
        private OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponse5Type_V7 = null;
        private OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponse6Type_V8 = null;
        /// <summary>
        /// Claim message that every method here reads and updates. HasClaim gates all the save
        /// methods, and dsTVR is overwritten with the data set returned by each
        /// TandenSaveClaimRequest call, so later steps see the saved state.
        /// </summary>
        private OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.SeClaimMessage _claim;
        /// <summary>
        /// Persists claims through TandenSaveClaimRequest_V2 to _V8. Each has a long overload, used
        /// when a new record is created, and a short one that takes only the data set and the
        /// response.
        /// </summary>
        private UISeTVR2008 _uiTVR2008Dental;

        #region Additions

        #region V8
        #endregion

        #endregion
        /// <summary>
        /// Result staged by the save methods, which set it to OK after a write. The super-validate
        /// methods copy it into the form's DialogResult just before closing. Until a save runs it
        /// holds the enum default, DialogResult.None.
        /// </summary>
        private DialogResult _dialogResult;

        /// <summary>
        /// Session context supplying the active business, employee, customer and user IDs, the
        /// FKServiceVersion switch and the main web service.
        /// </summary>
        private OPUS.Global.OpusGlobal _opusGlb;

        #endregion Variables and consts

        #region Methods

        #region Saving methods


        /// <summary>
        /// Copies treatment location and provider role from the two combo boxes into the claim by
        /// SelectedIndex. SaveValidatedClaimRequest_V8 calls it before building or saving the V8
        /// response. A combo with no selection passes -1 unchanged to FromSelectedIndex.
        /// </summary>
        private void SetV8Parameters()
        {
            _claim.TreatmentPerformed = OPUS.Data.Main.TreatmentLocation.FromSelectedIndex(cboTreatmentLocation.SelectedIndex);
            _claim.ProviderRole = OPUS.Data.Main.ProviderRole.FromSelectedIndex(cboProviderRole.SelectedIndex);
        }

        /// <summary>
        /// Saves a preassessment for V2 and does nothing when _claim has no claim. The status is
        /// set to Sent before any write, so every stored copy carries it. Unlike the V3 to V8
        /// variants, it does not copy txtPreAssessmentReason into the claim.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V2()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;

                // With no cached response, the selected rows are filtered, an empty response is
                // built with amount 0, and the claim is stored unvalidated. int.Parse throws
                // FormatException if ClinicNo is not numeric. The personal numbers have every
                // hyphen removed, so "12-34" becomes "1234".
                if (claimResponse2Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse2Type = GetEmptyResponseType_V2(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // SeClaimMessageID <= 0 means no stored message exists yet. The long overload then
                // creates one with the session IDs, actor 0, the fixed "Förhandsprövning" comment,
                // an empty journal text, the response's claim amount, the ATB amount and the flag
                // true. Otherwise the short overload updates the existing record.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR,
                        claimResponse2Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse2Type.claimamount,
                        GetATBAmount(),
                        true);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type);
                }
                // The order matters: OK is staged and the user is told, the buttons are refreshed,
                // and fillFormData reloads from _claim, whose dsTVR was just replaced by the save.
                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V5 preassessment save. It follows the V2 steps, also copies the reason text from
        /// txtPreAssessmentReason, and passes the STB amount as an extra argument to the long
        /// overload.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V5()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse4Type_V5 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V5 = GetEmptyResponseType_V5(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // Creates the record when none is stored yet, otherwise updates through the short
                // overload; the long call matches V2's plus the trailing STB amount.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR,
                        claimResponse4Type_V5,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type_V5.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V6 preassessment save, with the same steps as V5, using claimResponse4Type_V6 and
        /// TandenSaveClaimRequest_V6.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V6()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse4Type_V6 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V6 = GetEmptyResponseType_V6(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR,
                        claimResponse4Type_V6,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type_V6.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V7 preassessment save, with the same steps as V6 plus an STE amount in the long
        /// overload.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V7()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse5Type_V7 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse5Type_V7 = GetEmptyResponseType_V7(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    // The STE amount is read once before the call and passed as the last argument,
                    // after the STB amount.
                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR,
                        claimResponse5Type_V7,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse5Type_V7.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount(),
                        stepAmount);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, claimResponse5Type_V7);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V8 preassessment save, mirroring V7 with the V8 response type. Unlike
        /// SaveValidatedClaimRequest_V8, it does not call SetV8Parameters.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V8()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse6Type_V8 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse6Type_V8 = GetEmptyResponseType_V8(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR,
                        claimResponse6Type_V8,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse6Type_V8.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount(),
                        stepAmount);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR, claimResponse6Type_V8);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        #endregion

        #region Send Methods

        #endregion

        #region Super Validaton

        #endregion

        #endregion Methods

        /// <summary>
        /// Saves a validated reimbursement claim for V7. createClaimRecord chooses between the long
        /// overload, which creates a record with a comment and journal text, and the short update.
        /// showSaveMsg controls the closing message, and success is judged by SeClaimMessageID &gt;
        /// 0 after the save.
        /// </summary>
        private void SaveValidatedClaimRequest_V7(
            bool createClaimRecord, bool showSaveMsg)
        {
            if (_claim.HasClaim)
            {
                // A new RequestID is assigned only while it is empty, so repeated saves of the
                // same claim keep one ID.
                if (_claim.RequestID == System.Guid.Empty)
                    _claim.RequestID = System.Guid.NewGuid();

                // Refreshes the ATB usage and the ATB and STB figures on the claim from the form's
                // helpers, before any response is built or saved.
                _claim.ATBUsageCount = GetATBUsageCount();
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();

                // An empty response is seeded with CalculateEstimatedAmount's return value; the
                // local passed by ref is not used afterwards.
                if (claimResponse5Type_V7 == null)
                {
                    decimal estimatedAmount = 0;
                    claimResponse5Type_V7
                        = GetEmptyResponseType_V7(
                            CalculateEstimatedAmount(ref estimatedAmount));
                }

                if (createClaimRecord)
                {
                    int actorID = 0;
                    decimal ATBAmount = GetATBAmount();
                    decimal stbAmount = GetSTBAmount();

                    // First() throws InvalidOperationException when Treatments is empty. The date
                    // is formatted with the current culture's short date pattern.
                    string treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    string comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Each nonzero amount is appended, ATB before STB. For example, ATB 250 and
                    // STB 0 give the base text followed by ", ATB: 250 kr". decimal.ToString uses
                    // the current culture, so 250.5 may show as "250,5".
                    if (ATBAmount != 0)
                        comment = comment + ", ATB: " + ATBAmount.ToString() + " kr";
                    if (stbAmount != 0)
                        comment = comment + ", STB: " + stbAmount.ToString() + " kr";

                    string journalText = "Ersättningsbegäran från patient "
                        + _opusGlb.ActiveCustomer.DisplayedName
                        + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber
                        + " för behandling utförd " + treatmentDate;

                    // Looks up the customer with the fixed number -32000 and takes ActorID from
                    // its first row. actorID stays 0 when the Customer table has no rows.
                    DataSet dsCustomers = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    if (dsCustomers.Tables["Customer"].Rows.Count > 0)
                        actorID = dsCustomers.FirstRowOrDefault<int>("Customer", "ActorID");

                    // A claim that carries a preassessment status, meaning anything other than
                    // None, is marked Connected when its record is created. The super-validate
                    // methods read this status when deciding whether to create a record again.
                    if (_claim.PreAssessmentClaimStatus != OPUS.Main.PreAssessmentClaimStatusType.None)
                        _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Connected;

                    // Long overload with the flag false, where the preassessment saves pass true,
                    // plus the looked-up actor, comment, journal text and amounts.
                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR,
                        claimResponse5Type_V7,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        actorID,
                        comment,
                        journalText,
                        _opusGlb.ActiveUser.UserID,
                        claimResponse5Type_V7.claimamount,
                        ATBAmount,
                        false,
                        stbAmount,
                        stepAmount);

                    _dialogResult = DialogResult.OK;
                }
                else
                {
                    // Without record creation, only the short overload updates the stored claim
                    // with the response.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, claimResponse5Type_V7);
                    _dialogResult = DialogResult.OK;
                }

                // With showSaveMsg false, as the super-validate flow passes, no message box
                // appears whatever the outcome.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0)
                        UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else
                        UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                SetButtonsAndText();

                // HasClaim is checked again after the save, and the form is reloaded only while a
                // claim is still present.
                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }
            }
        }

        /// <summary>
        /// V8 claim save, with the same steps as SaveValidatedClaimRequest_V7, using the V8
        /// response and service call.
        /// </summary>
        private void SaveValidatedClaimRequest_V8(
            bool createClaimRecord, bool showSaveMsg)
        {
            if (_claim.HasClaim)
            {
                if (_claim.RequestID == System.Guid.Empty)
                    _claim.RequestID = System.Guid.NewGuid();

                _claim.ATBUsageCount = GetATBUsageCount();
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();
                // The treatment location and provider role are copied onto the claim here, after
                // the ATB and STB fields and before the response is built.
                SetV8Parameters();

                if (claimResponse6Type_V8 == null)
                {
                    decimal estimatedAmount = 0;
                    claimResponse6Type_V8
                        = GetEmptyResponseType_V8(
                            CalculateEstimatedAmount(ref estimatedAmount));
                }

                // Record creation builds the same comment, journal text, actor lookup and
                // Connected status as V7, then calls the V8 long overload.
                if (createClaimRecord)
                {
                    int actorID = 0;
                    decimal ATBAmount = GetATBAmount();
                    decimal stbAmount = GetSTBAmount();
                    string treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    string comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    
                    if (ATBAmount != 0)
                        comment = comment + ", ATB: " + ATBAmount.ToString() + " kr";

                    if (stbAmount != 0)
                        comment = comment + ", STB: " + stbAmount.ToString() + " kr";

                    string journalText = "Ersättningsbegäran från patient "
                        + _opusGlb.ActiveCustomer.DisplayedName
                        + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber
                        + " för behandling utförd " + treatmentDate;

                    DataSet dsCustomers = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    if (dsCustomers.Tables["Customer"].Rows.Count > 0)
                        actorID = dsCustomers.FirstRowOrDefault<int>("Customer", "ActorID");

                    if (_claim.PreAssessmentClaimStatus != OPUS.Main.PreAssessmentClaimStatusType.None)
                        _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Connected;

                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR,
                        claimResponse6Type_V8,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        actorID,
                        comment,
                        journalText,
                        _opusGlb.ActiveUser.UserID,
                        claimResponse6Type_V8.claimamount,
                        ATBAmount,
                        false,
                        stbAmount,
                        stepAmount);

                    _dialogResult = DialogResult.OK;
                }
                else
                {
                    // Without record creation, the short V8 overload updates the stored claim.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR, claimResponse6Type_V8);
                    _dialogResult = DialogResult.OK;
                }

                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0)
                        UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else
                        UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                SetButtonsAndText();

                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }
            }
        }

        /// <summary>
        /// V3 preassessment save, with the same steps as V5: Sent status, reason text, an empty
        /// response when none is cached, then create or update.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V3()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse3Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse3Type = GetEmptyResponseType_V3(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // Creates the record when none is stored yet, otherwise updates through the short
                // V3 overload; the long call matches V5's.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR,
                        claimResponse3Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse3Type.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR, claimResponse3Type);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// Runs the one-step validate, save and submit for V6, doing nothing unless Check14DayRule
        /// passes. If ValidateRequest_V6 fails, nothing is saved or submitted and the form stays
        /// open. frmStatus is passed by ref on to SubmitClaim_V6.
        /// </summary>
        private void SuperValidateTVR_V6(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                // Fast path: the claim was validated before (ValidatedDate above MinValue) and its
                // stored ATB amount still equals the form's, so it is submitted without
                // revalidating. For example, validated with ATB 300 and still 300 means submit,
                // but 400 means validate again.
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V6(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V6(true, false))
                    {
                        // With a stored record and status None or Connected, only an update is
                        // needed (false, false). Otherwise, with no record or a preassessment
                        // status such as Sent, a claim record is created (true, false). Neither
                        // call shows a save message.
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V6(false, false);
                        else
                            SaveValidatedClaimRequest_V6(true, false);

                        // Submits, then copies the staged _dialogResult into the form's
                        // DialogResult before closing.
                        SubmitClaim_V6(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// V3 variant of SuperValidateTVR_V6, with the same steps and V3 methods.
        /// </summary>
        private void SuperValidateTVR_V3(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V3(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V3(true, false))
                    {
                        // Same rule as V6: update only when a record exists and the status is None
                        // or Connected, otherwise create a record.
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V3(false, false);
                        else
                            SaveValidatedClaimRequest_V3(true, false);

                        SubmitClaim_V3(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// V2 variant of SuperValidateTVR_V6, with the same steps and V2 methods.
        /// </summary>
        private void SuperValidateTVR_V2(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                // The fast path here compares the stored ATB amount with GetATBAmount(), where the
                // other versions use GetATBAmountFromGUI().
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmount())
                {
                    SubmitClaim_V2(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V2(true, false))
                    {
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V2(false, false);
                        else
                            SaveValidatedClaimRequest_V2(true, false);

                        SubmitClaim_V2(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// V4 preassessment save, with the same steps as V3, using claimResponse4Type and
        /// TandenSaveClaimRequest_V4.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V4()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse4Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type = GetEmptyResponseType_V4(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // Creates the record when none is stored yet, otherwise updates through the short
                // V4 overload; the long call matches V3's.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR,
                        claimResponse4Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR, claimResponse4Type);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V4 variant of SuperValidateTVR_V6, with the same steps and V4 methods.
        /// </summary>
        private void SuperValidateTVR_V4(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V4(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V4(true, false))
                    {
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V4(false, false);
                        else
                            SaveValidatedClaimRequest_V4(true, false);

                        SubmitClaim_V4(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// V7 variant of SuperValidateTVR_V6. Its create path goes through
        /// SaveValidatedClaimRequest_V7, which flips a non-None preassessment status to Connected.
        /// </summary>
        private void SuperValidateTVR_V7(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V7(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V7(true, false))
                    {
                        // A stored record with status None or Connected gets an update only;
                        // otherwise a record is created.
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V7(false, false);
                        else
                            SaveValidatedClaimRequest_V7(true, false);

                        SubmitClaim_V7(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// V8 variant of SuperValidateTVR_V6. Its save goes through SaveValidatedClaimRequest_V8,
        /// which also copies the treatment location and provider role.
        /// </summary>
        private void SuperValidateTVR_V8(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V8(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V8(true, false))
                    {
                        // A stored record with status None or Connected gets an update only;
                        // otherwise a record is created.
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V8(false, false);
                        else
                            SaveValidatedClaimRequest_V8(true, false);

                        SubmitClaim_V8(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        /// <summary>
        /// Maps the configured FKServiceVersion to a send method: V08_00 to V2, V09_00 to V3, and
        /// so on up to V14_00 to V8. Any other value sends nothing and raises no error.
        /// </summary>
        private void SendPreAssessmentClaimRequest(
            ref General.frmSynchronousStatusInfo frmInfo)
        {
            if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V08_00)
            {
                SendPreAssessmentClaimRequest_V2(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V09_00)
            {
                SendPreAssessmentClaimRequest_V3(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V10_00)
            {
                SendPreAssessmentClaimRequest_V4(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V11_00)
            {
                SendPreAssessmentClaimRequest_V5(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V12_00)
            {
                SendPreAssessmentClaimRequest_V6(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V13_00)
            {
                SendPreAssessmentClaimRequest_V7(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == BusinessLogic.Enums.FKServiceVersion.V14_00)
            {
                SendPreAssessmentClaimRequest_V8(ref frmInfo);
            }
        }

        /// <summary>
        /// Sends a preassessment only when verifyToothCount(false) passes. Any exception from the
        /// check or the send is caught, and the status form is closed before the error goes to
        /// HandleError.
        /// </summary>
        private void SendPreAssessmentRequest()
        {
            // The status form, created with argument 1, is passed by ref. If a callee replaces it
            // before throwing, the catch closes the replacement.
            General.frmSynchronousStatusInfo f
                = new General.frmSynchronousStatusInfo(1);
            try
            {
                if (verifyToothCount(false))
                    SendPreAssessmentClaimRequest(ref f);
            }
            catch (System.Exception error)
            {
                f.Close();
                HandleError(error);
            }
        }

        /// <summary>
        /// V5 variant of SuperValidateTVR_V6, with the same steps and V5 methods.
        /// </summary>
        private void SuperValidateTVR_V5(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V5(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V5(true, false))
                    {
                        // A stored record with status None or Connected gets an update only;
                        // otherwise a record is created.
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V5(false, false);
                        else
                            SaveValidatedClaimRequest_V5(true, false);

                        SubmitClaim_V5(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }
    }
}
