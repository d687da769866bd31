/*
 * Saves validated claim requests and pre-assessment requests to the TVR data set through the
 * `_uiTVR2008Dental` save calls, and routes the sending of a pre-assessment request. There is one
 * save method per FK service version, and each follows the same path. It works on the shared
 * `_claim` and that version's `claimResponse…` field, replaces `_claim.dsTVR` with what the save
 * call returns, sets `_dialogResult` to OK, and then calls `SetButtonsAndText` and `fillFormData`
 * so the form shows the saved state. A claim save uses the long save overload only when
 * `createClaimRecord` is true. A pre-assessment save uses the long overload only while
 * `_claim.SeClaimMessageID` is zero or less, and the short overload otherwise.
 * `SendPreAssessmentClaimRequest` picks the version-specific send method from
 * `_opusGlb.App.FKServiceVersion`.
 */
using System;
using System.Data;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Common;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Facades.OPUS.Data.Dental;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers.OPUS.Data.Dental;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.WebServiceFacades;
using OPUS.UI.General;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.EPrescription;
using OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.UI.Dental;
using OPUS.Data.Register;
using OPUS.Register;
using OPUS.DBApplication;
using OPUS.Original;
using OPUS.Global;
using OPUS.EPrescription.Finnish;
using OPUS.UI.General.Dental;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// CLASS:		frmTVR2008
    /// </summary>
    /// <remarks>	
    /// Form visar data avseende TVR2008 
    /// </remarks>
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Saves the claim through the V5 save call. When `createClaimRecord` is true it uses the
        /// long overload, which also carries employee, business, customer, clinic, comment and
        /// amount data. Otherwise it passes only the data set and `claimResponse4Type_V5`.
        /// `showSaveMsg` only decides whether the user sees the outcome; the save runs either way.
        /// </summary>
        private void SaveValidatedClaimRequest_V5(bool createClaimRecord, bool showSaveMsg)
        {
            // With no claim loaded the method does nothing at all: no save, no dialog result, no
            // form refresh.
            if (_claim.HasClaim)
            {
                // A request ID is created only once. A claim saved again keeps the GUID it already
                // has, so repeated saves refer to the same request.
                if (_claim.RequestID == System.Guid.Empty)
                {
                    _claim.RequestID = System.Guid.NewGuid();
                }

                System.Data.DataRowState state = _claim.FirstClaimRow.RowState;

                // Update Extra Fields
                _claim.ATBUsageCount = GetATBUsageCount();
                // These values are copied from the form onto `_claim` before the branch, so both
                // the long and the short save call run after the claim holds the current ATB and
                // STB values.
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();
                // True means a claim record is created along with the save, so the extra text and
                // the recipient actor are built here. False updates the stored request with the
                // current response only.
                if (createClaimRecord)
                { 
                    // Stays 0 when the customer lookup below returns no rows, and 0 is then passed
                    // on as the clinic ID.
                    var clinicID = 0;
                    // The amounts are read again into locals because they are used twice: in the
                    // comment text and as the amount arguments of the save call.
                    var reqATBAmount = GetATBAmount();
                    var reqSTBAmount = GetSTBAmount();
                    // Only the first treatment's date is used, in short-date form, for both texts.
                    // `First()` throws `InvalidOperationException` when `Treatments` is empty, so
                    // a claim record needs at least one treatment.
                    var treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    var comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // An amount part is appended only when that amount is non-zero. For example,
                    // ATB 500 and STB 0 add only ", ATB: 500 kr" after the date, and with both at
                    // 0 the comment ends at the date.
                    if (reqATBAmount != 0) comment = comment + ", ATB: " + reqATBAmount.ToString() + " kr";
                    if (reqSTBAmount != 0) comment = comment + ", STB: " + reqSTBAmount.ToString() + " kr";

                    // Built from the active customer's displayed name and customer number, so the
                    // active customer must be the claim's patient for this text to be right.
                    var otherDetails = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " +
                        _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

                    // get Forsakringskassan ActorID (CustomerNo = -32000)
                    DataSet dsActor = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    // `ActorID` is taken only when the lookup's `Customer` table has at least one
                    // row; otherwise `clinicID` keeps 0.
                    if (dsActor.Tables["Customer"].Rows.Count > 0)
                        clinicID = dsActor.FirstRowOrDefault<int>("Customer", "ActorID");
                    // Any pre-assessment status other than `NotPreAssessment` is turned into
                    // `PreAssessmentToClaim` before saving. A claim that never had a
                    // pre-assessment keeps `NotPreAssessment`.
                    if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NotPreAssessment)
                        _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessmentToClaim;
                    // The returned data set replaces `_claim.dsTVR`. The claimed amount comes from
                    // the stored response's `claimamount`, not from the form. The `false` argument
                    // takes the position where the pre-assessment saves pass `true`.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR,
                        claimResponse4Type_V5, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        clinicID, comment, otherDetails,
                        _opusGlb.ActiveUser.UserID, claimResponse4Type_V5.claimamount, reqATBAmount, false, reqSTBAmount);
                    // The dialog result is set to OK in both branches, so it does not depend on
                    // whether the save produced a message ID.
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5);
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }

                // Success is judged by `_claim.SeClaimMessageID` after the save: a value above 0
                // shows the information message, and 0 or less shows the not-saved warning.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0) OPUS.UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                // Buttons and texts are refreshed first. The form is then refilled only while the
                // claim is still present, which is checked again after the save.
                SetButtonsAndText();
                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }

            }
        }
        /// <summary>
        /// Same sequence as the V5 claim save, but it uses `claimResponse4Type_V6` and the V6 save
        /// overloads. Those take the same arguments in the same order, including the `false` flag
        /// and the trailing STB amount.
        /// </summary>
        private void SaveValidatedClaimRequest_V6(bool createClaimRecord, bool showSaveMsg)
        {
            if (_claim.HasClaim)
            {
                // Keeps an existing request ID and creates one only when it is still empty.
                if (_claim.RequestID == System.Guid.Empty)
                {
                    _claim.RequestID = System.Guid.NewGuid();
                }

                System.Data.DataRowState state = _claim.FirstClaimRow.RowState;

                // Update Extra Fields
                _claim.ATBUsageCount = GetATBUsageCount();
                // Written onto `_claim` ahead of both save branches, so the current form values
                // are present whichever overload is called.
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();
                // The long overload with clinic, comment and details is used only when a claim
                // record is to be created.
                if (createClaimRecord)
                {
                    var clinicID = 0;
                    var reqATBAmount = GetATBAmount();
                    var reqSTBAmount = GetSTBAmount();
                    // `First()` throws on an empty treatment list, so a claim record needs at
                    // least one treatment. Its date appears in both texts.
                    var treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    var comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Each amount part is added only when that amount is non-zero. For example,
                    // ATB 0 and STB 300 give only ", STB: 300 kr".
                    if (reqATBAmount != 0) comment = comment + ", ATB: " + reqATBAmount.ToString() + " kr";
                    if (reqSTBAmount != 0) comment = comment + ", STB: " + reqSTBAmount.ToString() + " kr";

                    var otherDetails = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " +
                        _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

                    // get Forsakringskassan ActorID (CustomerNo = -32000)
                    DataSet dsActor = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);
                    // With no `Customer` rows for customer number -32000, `clinicID` stays 0.
                    if (dsActor.Tables["Customer"].Rows.Count > 0)
                        clinicID = dsActor.FirstRowOrDefault<int>("Customer", "ActorID");
                    // Every status except `NotPreAssessment` becomes `PreAssessmentToClaim`.
                    if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NotPreAssessment)
                        _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessmentToClaim;

                    // The returned data set replaces `_claim.dsTVR`, and the claimed amount is
                    // taken from `claimResponse4Type_V6.claimamount`.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR,
                        claimResponse4Type_V6, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        clinicID, comment, otherDetails,
                        _opusGlb.ActiveUser.UserID, claimResponse4Type_V6.claimamount, reqATBAmount, false, reqSTBAmount);
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }
                else
                {
                    // Without a new claim record, only the data set and the current V6 response
                    // are passed.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6);
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }


                // The outcome is shown from `SeClaimMessageID` as it stands after the save: above
                // 0 counts as saved.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0) OPUS.UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                // Refreshes buttons and texts, and refills the form only if a claim is still
                // loaded.
                SetButtonsAndText();
                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }

            }
        }
        /// <summary>
        /// V7 claim save. Unlike V5 and V6, it makes sure a response object exists before saving,
        /// and it passes an extra STE amount to the long overload.
        /// </summary>
        private void SaveValidatedClaimRequest_V7(bool createClaimRecord, bool showSaveMsg)
        {
            if (_claim.HasClaim)
            {
                // An existing request ID is kept; a new GUID is made only when it is empty.
                if (_claim.RequestID == System.Guid.Empty)
                {
                    _claim.RequestID = System.Guid.NewGuid();
                }

                // Update Extra Fields
                _claim.ATBUsageCount = GetATBUsageCount();
                // Copies the current ATB and STB values onto the claim before the response check
                // and the save.
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();

                // When no V7 response is stored, an empty one is built from the estimated amount,
                // so both save branches receive a non-null response and `claimamount` can be read.
                if (claimResponse5Type_V7 == null)
                {
                    // `stdAmount` serves only as the `ref` argument; whatever
                    // `CalculateEstimatedAmount` leaves in it is not used here.
                    decimal stdAmount = 0m;
                    claimResponse5Type_V7 = GetEmptyResponseType_V7(CalculateEstimatedAmount(ref stdAmount));
                }

                // True selects the long overload, which carries the created claim record's
                // recipient, texts and amounts.
                if (createClaimRecord)
                {
                    int clinicID = 0;
                    var reqATBAmount = GetATBAmount();
                    var reqSTBAmount = GetSTBAmount();
                    // `First()` needs at least one treatment and throws
                    // `InvalidOperationException` otherwise.
                    var treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    var comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Only non-zero amounts are named in the comment. With ATB 200 and STB 100
                    // both parts appear, ATB first.
                    if (reqATBAmount != 0) comment = comment + ", ATB: " + reqATBAmount.ToString() + " kr";
                    if (reqSTBAmount != 0) comment = comment + ", STB: " + reqSTBAmount.ToString() + " kr";

                    var otherDetails = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " +
                        _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

                    // get Forsakringskassan ActorID (CustomerNo = -32000)
                    DataSet dsActor = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);

                    // The recipient actor is read only when the `Customer` table has rows;
                    // otherwise 0 is passed as `clinicID`.
                    if (dsActor.Tables["Customer"].Rows.Count > 0)
                        clinicID = dsActor.FirstRowOrDefault<int>("Customer", "ActorID");
                    
                    // Moves any pre-assessment status other than `NotPreAssessment` to
                    // `PreAssessmentToClaim`.
                    if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NotPreAssessment)
                        _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessmentToClaim;

                    // The STE amount is passed to the save call but is not named in the comment
                    // text, unlike ATB and STB.
                    var reqSTEAmount = GetSTEAmount();

                    // The returned data set replaces `_claim.dsTVR`. `claimamount` comes from the
                    // stored or just-built V7 response.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, 
                                      claimResponse5Type_V7, 
                                      _opusGlb.ActiveEmployee.ELID, 
                                      _opusGlb.ActiveBusiness.BLID, 
                                      _opusGlb.ActiveCustomer.ActorID, 
                                      clinicID, 
                                      comment, 
                                      otherDetails, 
                                      _opusGlb.ActiveUser.UserID,                                       
                                      claimResponse5Type_V7.claimamount, 
                                      reqATBAmount, 
                                      false, 
                                      reqSTBAmount,
                                      reqSTEAmount);

                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }
                else
                {
                    // The short overload sends only the data set and the V7 response, which the
                    // null check above has already ensured.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, claimResponse5Type_V7);
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }

                // A message ID above 0 after the save is taken as saved; otherwise the warning is
                // shown.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0) OPUS.UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                // Refreshes the buttons and texts, then refills the form while a claim remains.
                SetButtonsAndText();
                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }

            }

        }
        
        /// <summary>
        /// V8 claim save. It follows V7, and also copies the treatment location and provider role
        /// from the form before the response is built and the save runs.
        /// </summary>
        private void SaveValidatedClaimRequest_V8(bool createClaimRecord, bool showSaveMsg)
        {
            if (_claim.HasClaim)
            {
                // Keeps an existing request ID and creates a GUID only when it is empty.
                if (_claim.RequestID == System.Guid.Empty)
                {
                    _claim.RequestID = System.Guid.NewGuid();
                }

                // Update Extra Fields
                _claim.ATBUsageCount = GetATBUsageCount();
                // Current form amounts and the STB cause are written onto the claim ahead of both
                // branches.
                _claim.ATBUsageCountVersion = GetATBUsageCountVersion();
                _claim.ATBAmount = GetATBAmount();
                _claim.STBAmount = GetSTBAmount();
                _claim.STBCause = GetSTBCause();
                // Must run before the save calls so that the claim carries the combo box
                // selections when its data set is saved.
                SetV8Parameters();

                // With no stored V8 response, an empty one is built from the estimated amount, so
                // the save never receives null.
                if (claimResponse6Type_V8 == null)
                {
                    // Used only as the `ref` argument of `CalculateEstimatedAmount`; its value
                    // afterwards is ignored.
                    decimal stdAmount = 0m;
                    claimResponse6Type_V8 = GetEmptyResponseType_V8(CalculateEstimatedAmount(ref stdAmount));
                }

                // The long overload and its texts are prepared only when a claim record is to be
                // created.
                if (createClaimRecord)
                {
                    int clinicID = 0;
                    var reqATBAmount = GetATBAmount();
                    var reqSTBAmount = GetSTBAmount();
                    // Requires at least one treatment, because `First()` throws on an empty list.
                    var treatmentDate = _claim.Treatments.First().TreatmentDate.ToShortDateString();
                    var comment = "Ersättningsbegäran för behandling utförd " + treatmentDate;
                    // Zero amounts are left out of the comment. For example, ATB 0 and STB 0 leave
                    // just the fixed text and the date.
                    if (reqATBAmount != 0) comment = comment + ", ATB: " + reqATBAmount.ToString() + " kr";
                    if (reqSTBAmount != 0) comment = comment + ", STB: " + reqSTBAmount.ToString() + " kr";

                    var otherDetails = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " +
                        _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

                    // get Forsakringskassan ActorID (CustomerNo = -32000)
                    DataSet dsActor = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);

                    // `clinicID` keeps 0 unless the lookup returns at least one `Customer` row.
                    if (dsActor.Tables["Customer"].Rows.Count > 0)
                        clinicID = dsActor.FirstRowOrDefault<int>("Customer", "ActorID");

                    // Turns any pre-assessment status except `NotPreAssessment` into
                    // `PreAssessmentToClaim`.
                    if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NotPreAssessment)
                        _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessmentToClaim;

                    // Read here only for the long overload; like V7, it is not added to the
                    // comment text.
                    var reqSTEAmount = GetSTEAmount();

                    // The returned data set replaces `_claim.dsTVR`, with `claimamount` taken from
                    // the V8 response.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR,
                                      claimResponse6Type_V8,
                                      _opusGlb.ActiveEmployee.ELID,
                                      _opusGlb.ActiveBusiness.BLID,
                                      _opusGlb.ActiveCustomer.ActorID,
                                      clinicID,
                                      comment,
                                      otherDetails,
                                      _opusGlb.ActiveUser.UserID,
                                      claimResponse6Type_V8.claimamount,
                                      reqATBAmount,
                                      false,
                                      reqSTBAmount,
                                      reqSTEAmount);

                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }
                else
                {
                    // Only the data set and the V8 response are sent when no claim record is
                    // created.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR, claimResponse6Type_V8);
                    _dialogResult = System.Windows.Forms.DialogResult.OK;
                }

                // A message ID above 0 after the save shows the saved message; otherwise the
                // warning is shown.
                if (showSaveMsg)
                {
                    if (_claim.SeClaimMessageID > 0) OPUS.UI.General.UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
                    else OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
                }

                // Refreshes the controls and refills the form while a claim is still loaded.
                SetButtonsAndText();
                if (_claim.HasClaim)
                {
                    fillFormData(_claim);
                }

            }
        }

        /// <summary>
        /// Maps the selected indexes of the treatment-location and provider-role combo boxes onto
        /// the claim through the `FromSelectedIndex` factories, so the claim follows whatever the
        /// user has selected at save time.
        /// </summary>
        private void SetV8Parameters()
        {
            _claim.TreatmentPerformed = TreatmentLocation.FromSelectedIndex(this.cboTreatmentLocation.SelectedIndex);
            _claim.ProviderRole = ProviderRole.FromSelectedIndex(this.cboProviderRole.SelectedIndex);
        }

        /// <summary>
        /// Saves the current claim as a V2 pre-assessment. The status is forced to `PreAssessment`,
        /// and a missing response is stood up by first saving the data as unvalidated. The long
        /// overload is used only while no message ID exists.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V2()
        {
            if (_claim.HasClaim)
            {

                // Set unconditionally, whatever status the claim had before.
                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;


                // No response means the request was not validated with a result. The selected rows
                // are filtered, an empty response with amount 0 is built, and the data is saved as
                // unvalidated first.
                if (claimResponse2Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse2Type = this.GetEmptyResponseType_V2(0m);
                    // `int.Parse` throws `FormatException` if the clinic number is not numeric.
                    // Hyphens are stripped from both personal numbers, so a value like 12-34 is
                    // passed as 1234.
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // A message ID of 0 or less is treated as a first save. The long overload then
                // gets clinic 0, the fixed pre-assessment comment, empty details and `true` in the
                // flag position where the claim saves pass `false`.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR,
                        claimResponse2Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse2Type.claimamount, GetATBAmount(), true);
                }
                else
                {
                    // Once a message ID exists, only the data set and the V2 response are passed.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type);
                }
                // Unlike the claim saves, the success message is shown without checking the
                // message ID after the save.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                // The form is refilled without rechecking `HasClaim`, which the outer condition
                // already required.
                fillFormData(_claim);
            }
        }
        /// <summary>
        /// V3 pre-assessment save. It differs from V2 by storing the reason text from the form and
        /// by passing the STB amount to the long overload.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V3()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // Taken from the text box as it is, so an empty box stores an empty reason.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // A missing response leads to row filtering, an empty response with amount 0, and
                // an unvalidated save of the claim data.
                if (claimResponse3Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse3Type = this.GetEmptyResponseType_V3(0m);
                    // Throws `FormatException` on a non-numeric clinic number. Hyphens are removed
                    // from the employee and patient personal numbers.
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // First save, with no positive message ID: the long overload with clinic 0, the
                // fixed comment, the `true` flag and the current ATB and STB amounts.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR,
                        claimResponse3Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse3Type.claimamount, GetATBAmount(), true, GetSTBAmount());
                }
                else
                {
                    // Later saves send only the data set and the V3 response.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR, claimResponse3Type);
                }
                // Dialog result OK and the success message follow every save here, with no check
                // of the result.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V4 pre-assessment save, with the same steps as V3 using `claimResponse4Type` and the V4
        /// overloads.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V4()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // Stores the reason typed in the form on the claim before anything is saved.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // Without a V4 response, the rows are filtered, an empty response with amount 0 is
                // created, and the data is saved as unvalidated.
                if (claimResponse4Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type = this.GetEmptyResponseType_V4(0m);
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // The long overload is used only until the claim has a message ID above 0.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR,
                        claimResponse4Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse4Type.claimamount, GetATBAmount(), true, GetSTBAmount());
                }
                else
                {
                    // With an existing message ID, only the data set and the current response are
                    // sent.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR, claimResponse4Type);
                }
                // Reports success unconditionally and refreshes the buttons and the form data.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V5 pre-assessment save, with the same steps as V3 using `claimResponse4Type_V5` and the
        /// V5 overloads.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V5()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // The reason from the form is stored on every save, overwriting any earlier
                // reason.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // A missing V5 response is replaced by an empty one with amount 0, after row
                // filtering and an unvalidated save.
                if (claimResponse4Type_V5 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V5 = this.GetEmptyResponseType_V5(0m);
                    // Parses the clinic number with `int.Parse` and strips hyphens from both
                    // personal numbers before the unvalidated save.
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // No message ID yet (0 or less) selects the long overload with clinic 0 and the
                // `true` flag.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR,
                        claimResponse4Type_V5, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse4Type_V5.claimamount, GetATBAmount(), true, GetSTBAmount());
                }
                else
                {
                    // Once a message ID exists, only the response is sent with the data set.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5);
                }
                // Marks the dialog OK and shows success regardless of the resulting message ID.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V6 pre-assessment save, with the same steps as V3 using `claimResponse4Type_V6` and the
        /// V6 overloads.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V6()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // Copies the form's reason text onto the claim on each save.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // When no V6 response exists, the rows are filtered, an empty response with amount
                // 0 is built, and the data is saved as unvalidated.
                if (claimResponse4Type_V6 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V6 = this.GetEmptyResponseType_V6(0m);
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // The long overload runs while `SeClaimMessageID` is 0 or less, passing clinic 0,
                // the fixed comment and the ATB and STB amounts.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR,
                        claimResponse4Type_V6, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse4Type_V6.claimamount, GetATBAmount(), true, GetSTBAmount());
                }
                else
                {
                    // Later saves use the short overload with the current V6 response.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6);
                }
                // Success is shown without checking the message ID, then the controls and the form
                // are refreshed.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V7 pre-assessment save. It adds the STE amount to the long overload; otherwise it
        /// matches the earlier versions.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V7()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // The reason comes from the form's text box as typed.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // A missing V7 response is stood up with amount 0, after row filtering and an
                // unvalidated save.
                if (claimResponse5Type_V7 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse5Type_V7 = this.GetEmptyResponseType_V7(0m);
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // The STE amount is read only on this first-save path, where the long overload
                // needs it.
                if (_claim.SeClaimMessageID <= 0)
                {
                    var reqSTEAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR,
                        claimResponse5Type_V7, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse5Type_V7.claimamount, GetATBAmount(), true, GetSTBAmount(), reqSTEAmount);
                }
                else
                {
                    // With an existing message ID, only the data set and the V7 response are
                    // passed.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, claimResponse5Type_V7);
                }
                // Always reports success after the save and refreshes the form.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }

        /// <summary>
        /// V8 pre-assessment save, with the same steps as V7 using `claimResponse6Type_V8`. Unlike
        /// the V8 claim save, it does not call `SetV8Parameters`.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V8()
        {
            if (_claim.HasClaim)
            {

                _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.PreAssessment;
                // Stores the form's reason text on the claim.
                _claim.PreAssessmentReason = this.txtPreAssessmentReason.Text;

                // Without a V8 response, the rows are filtered, an empty response with amount 0 is
                // built, and the claim data is saved as unvalidated.
                if (claimResponse6Type_V8 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse6Type_V8 = this.GetEmptyResponseType_V8(0m);
                    _claim.SaveDataAsUnvalidated(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // While no message ID exists, the long overload is used with clinic 0, the `true`
                // flag and the ATB, STB and STE amounts.
                if (_claim.SeClaimMessageID <= 0)
                {
                    var reqSTEAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR,
                        claimResponse6Type_V8, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID,
                        0, "Förhandsprövning", "",
                        _opusGlb.ActiveUser.UserID, claimResponse6Type_V8.claimamount, GetATBAmount(), true, GetSTBAmount(), reqSTEAmount);
                }
                else
                {
                    // Once a message ID exists, only the data set and the V8 response are sent.
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR, claimResponse6Type_V8);
                }
                // Success is reported unconditionally, followed by the control and form refresh.
                _dialogResult = System.Windows.Forms.DialogResult.OK;
                OPUS.UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }


        /// <summary>
        /// Entry point for sending a pre-assessment. It creates a status info form, checks the
        /// tooth count, and then hands over to the version dispatcher.
        /// </summary>
        private void SendPreAssessmentRequest()
        {
            OPUS.UI.General.frmSynchronousStatusInfo frmInfo = new frmSynchronousStatusInfo(1);
            try
            {
                // When the tooth-count check with argument `false` fails, the method returns
                // before anything is sent.
                if (!verifyToothCount(false))
                {
                    return;
                }
                // `frmInfo` is passed by reference, so if the version method replaces it, the
                // `catch` below closes whichever form the variable refers to at that point.
                SendPreAssessmentClaimRequest(ref frmInfo);

            }
            catch (System.Exception ex)
            {
                // On any exception the status form is closed before `HandleError` deals with the
                // exception, so the exception is not passed on to the caller.
                frmInfo.Close();
                HandleError(ex);
            }

        }
        /// <summary>
        /// Chooses the send method from `_opusGlb.App.FKServiceVersion`, covering versions 2
        /// through 8. For any other value nothing is sent and no exception is raised.
        /// </summary>
        private void SendPreAssessmentClaimRequest(ref frmSynchronousStatusInfo frmInfo)
        {
            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion2)
            {
                SendPreAssessmentClaimRequest_V2(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion3)
            {
                SendPreAssessmentClaimRequest_V3(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion4)
            {
                SendPreAssessmentClaimRequest_V4(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion5)
            {
                SendPreAssessmentClaimRequest_V5(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion6)
            {
                SendPreAssessmentClaimRequest_V6(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion7)
            {
                SendPreAssessmentClaimRequest_V7(ref frmInfo);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.ServiceVersion8)
            {
                SendPreAssessmentClaimRequest_V8(ref frmInfo);
            }
        }
    }
}
