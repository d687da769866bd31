/*
 * Runs the claim-submission side of a dental treatment-claim form. The SuperValidateTVR_V2 to V8
 * methods share one flow: a guard, an optional resubmit of an already validated claim, then
 * validation, save and submit. Which version runs follows the configured service version, as the
 * dispatch in TandenGetMessage shows. GetMessage asks the service for the current response and
 * reprocesses and reloads the form only when that result differs from the stored one. Attachment
 * buttons post file-management messages through the shared MessageBroker. The STB and ATB handlers
 * keep the subsidy amounts, the patient-group combo and the row markings in step with the claim's
 * total price.
 */
#region Using region

using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;

using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using DataSet = System.Data.DataSet;
using DataTable = System.Data.DataTable;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.DA;
#endregion

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        #region OPUS2 API methods

        /// <summary>
        /// The flow is a guard, then a resubmit shortcut, then validate, save and submit. If
        /// ValidateRequest_V2 fails, nothing is saved or submitted and the form stays open. On
        /// success the form takes its DialogResult from _dialogResult, which the submit step may
        /// have set, and closes. This variant compares against GetATBAmount, while V3 to V8 compare
        /// against GetATBAmountFromGUI.
        /// </summary>
        private void SuperValidateTVR_V2(ref frmSynchronousStatusInfo frmStatus)
        {
            // The Check14DayRule gate runs before anything else. When it returns false the method
            // ends without validating, saving or closing.
            if (!Check14DayRule())
                return;
            #region Validation

            // A claim that already has a validation date and an unchanged ATB amount is submitted
            // again without being re-validated or re-saved. A changed ATB amount drops through to
            // full validation instead.
            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmount())
            {
                SubmitClaim_V2(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }

            if (ValidateRequest_V2(true))
            {
                // The save flag is false only for a claim that already has a message id and whose
                // pre-assessment status is Validated or Cleared. New claims, and existing ones in
                // any other status, save with true.
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V2(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V2(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V2(true);
                }
                SubmitClaim_V2(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }
        /// <summary>
        /// Same flow as SuperValidateTVR_V2, but every call goes to the V3 validate, save and
        /// submit methods, and the ATB amount is read from the GUI.
        /// </summary>
        private void SuperValidateTVR_V3(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V3(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }


            if (ValidateRequest_V3(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V3(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V3(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V3(true);
                }
                SubmitClaim_V3(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }
        /// <summary>
        /// Same flow as SuperValidateTVR_V3, routed to the V4 methods.
        /// </summary>
        private void SuperValidateTVR_V4(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V4(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }

            if (ValidateRequest_V4(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V4(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V4(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V4(true);
                }
                SubmitClaim_V4(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }

        /// <summary>
        /// Same flow as SuperValidateTVR_V3, routed to the V5 methods.
        /// </summary>
        private void SuperValidateTVR_V5(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V5(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }
            if (ValidateRequest_V5(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V5(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V5(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V5(true);
                }
                SubmitClaim_V5(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }

        /// <summary>
        /// Same flow as SuperValidateTVR_V3, routed to the V6 methods.
        /// </summary>
        private void SuperValidateTVR_V6(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V6(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }
            if (ValidateRequest_V6(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V6(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V6(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V6(true);
                }
                SubmitClaim_V6(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }

        /// <summary>
        /// Same flow as SuperValidateTVR_V3, routed to the V7 methods.
        /// </summary>
        private void SuperValidateTVR_V7(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V7(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }
            if (ValidateRequest_V7(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V7(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V7(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V7(true);
                }
                SubmitClaim_V7(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }

        /// <summary>
        /// Same flow as SuperValidateTVR_V3, routed to the V8 methods.
        /// </summary>
        private void SuperValidateTVR_V8(ref frmSynchronousStatusInfo frmStatus)
        {
            if (!Check14DayRule())
                return;
            #region Validation

            if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
            {
                SubmitClaim_V8(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
                return;
            }
            if (ValidateRequest_V8(true))
            {
                if (_claim.SeClaimMessageID > 0)
                {
                    if (_claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Validated || _claim.PreAssessmentClaimStatus == PreAssessmentClaimStatusType.Cleared)
                    {
                        SaveValidatedClaimRequest_V8(false);
                    }
                    else
                    {
                        SaveValidatedClaimRequest_V8(true);
                    }
                }
                else
                {
                    SaveValidatedClaimRequest_V8(true);
                }
                SubmitClaim_V8(ref frmStatus);
                DialogResult = _dialogResult;
                Close();
            }



            #endregion
        }
        #endregion


        #region Kryssdata
        /// <summary>
        /// Maps an exception's error table to a response code. More than one error row always
        /// yields LOCALFKERROR, and only a single row is inspected for a specific code. Any
        /// exception thrown while reading the table also yields LOCALFKERROR, so the caller always
        /// gets a value back.
        /// </summary>
        private FKErrorResponseCode getError(ref OPUS.General.OpusException tempOex)
        {
            try
            {
                if (tempOex.ErrorTable.Rows.Count > 1)
                {
                    return FKErrorResponseCode.LOCALFKERROR;
                }
                else
                {
                    // The first row's ErrorCode is read as an int and then turned into a string,
                    // so the switch matches on its decimal digits.
                    string errorCode = tempOex.ErrorTable.FirstRowOrDefault<int>("ErrorCode").ToString();
                    switch (errorCode)
                    {
                        // Codes 221 and 321 both map to VALIDERROR, 327 maps to
                        // INVALIDCHANGEINREQUEST, and any other code falls to LOCALFKERROR.
                        case "221":
                        case "321":
                            return FKErrorResponseCode.VALIDERROR;
                        case "327":
                            return FKErrorResponseCode.INVALIDCHANGEINREQUEST;
                        default:
                            return FKErrorResponseCode.LOCALFKERROR;
                    }
                }
            }
            catch (Exception)
            {
                return FKErrorResponseCode.LOCALFKERROR;
            }
        }
        #region 14 day rule
        /// <summary>
        /// Reports true only when the journal's latest date is later than the patient's recorded
        /// last treatment date. The out parameter gets the journal date, or DateTime.MinValue on an
        /// early exit. After one full pass _treatmentPeriodChecked is set, and every later call
        /// returns false at once. The early exits below return before the flag is set, so those
        /// calls query the service again next time.
        /// </summary>
        private bool NewTreatmentPeriodExists(int actorID, out DateTime treatmentDate)
        {
            // These defaults make missing data answer false. A null LastTreatmentdate leaves
            // MaxValue, which no journal date exceeds. A null journal date leaves MinValue, which
            // exceeds no last date.
            DateTime lastTreatmentDate = DateTime.MaxValue;
            DateTime journalTreatmentDate = DateTime.MinValue;
            treatmentDate = DateTime.MinValue;
            DateTime yesterday = DateTime.Today.AddDays(-1);
            DateTime checkStartDate = new DateTime(2005, 1, 1);

            if (_treatmentPeriodChecked)
                return false;

            DataSet ds = _opusGlb.DentalWebService.GetTreatmentPeriodStart(actorID);
            // MaxValue here means that, for a claim with no treatments, the check against the
            // claim's date further down never rejects.
            DateTime journalTreatmentDateFromClaim = DateTime.MaxValue;
            if (_claim != null && _claim.HasClaim && _claim.HasTreatments)
            {
                journalTreatmentDateFromClaim = _claim.Treatments.First().TreatmentDate;
            }

            // A patient with no actor row has no period to compare, so the answer is false.
            if (ds.Tables["SeFkPatientActor"].Rows.Count < 1)
            {
                return false;
            }

            // Both dates must be non-null for this skip to apply. The high-cost start must come
            // before checkStartDate and the last check must be later than the start of yesterday.
            // When all of this holds the service is not compared against the journal at all.
            if (ds.Tables["SeFkPatientActor"].Rows[0]["HighCostStartDate"] != DBNull.Value &&
                ds.Tables["SeFkPatientActor"].Rows[0]["LastCheckedDate"] != DBNull.Value &&
                (DateTime)ds.Tables["SeFkPatientActor"].Rows[0]["HighCostStartDate"] < checkStartDate &&
                (DateTime)ds.Tables["SeFkPatientActor"].Rows[0]["LastCheckedDate"] > yesterday)
            {
                return false;
            }

            if (ds.Tables["SeFKPatientActor"].Rows.Count > 0)
            {
                if (ds.Tables["SeFkPatientActor"].Rows[0]["LastTreatmentdate"] != DBNull.Value)
                {
                    lastTreatmentDate = (DateTime)ds.Tables["SeFKPatientActor"].Rows[0]["LastTreatmentdate"];
                }
            }
            if (ds.Tables["Journal"].Rows.Count > 0)
            {
                if (ds.Tables["Journal"].Rows[0]["Dato"] != DBNull.Value)
                {
                    journalTreatmentDate = (DateTime)ds.Tables["Journal"].Rows[0]["Dato"];
                }
            }
            // The flag is set after the dates are read and before the comparisons, so a false
            // result from the claim-date check below still counts as checked.
            treatmentDate = journalTreatmentDate;
            _treatmentPeriodChecked = true;
            // A journal date later than the claim's first treatment date belongs to a later period
            // than this claim, so it is not reported. Example: journal day 20, claim treatment day
            // 15, so the result is false.
            if (journalTreatmentDate.Date > journalTreatmentDateFromClaim)
                return false;
            // Only the date parts are compared. Example: last treatment day 5 and journal day 12
            // give true, while journal day 5 at any time of day gives false.
            return (journalTreatmentDate.Date > lastTreatmentDate.Date);
        }
        #endregion
        #endregion

        #region Event handling
        /// <summary>
        /// Fetches the response for the claim's current request. Nothing is done for a form without
        /// a claim, for an empty request id, or for a submitted claim already answered ACCEPTED or
        /// ACCEPTEDWITHCREDIT, which gets a warning instead.
        /// </summary>
        private void GetMessage()
        {
            if (!_claim.HasClaim)
                return;
            if (_claim.RequestID == Guid.Empty)
                return;

            FKResponseResultType result = _claim.FKResponseResultType;
            if (_claim.SubmittedDate > DateTime.MinValue)
            {
                if (result == FKResponseResultType.ACCEPTED || result == FKResponseResultType.ACCEPTEDWITHCREDIT)
                {
                    UserMessage.ShowWarning("Det finns redan ett godkänt svar på denna begäran!\nSvar kommer inte att hämtas på nytt.");
                    return;
                }
            }

            Cursor = Cursors.WaitCursor;
            Guid requestID = _claim.RequestID;
            // The message id is captured before processing so the form reloads the same claim
            // message afterwards.
            int seClaimMessageID = _claim.SeClaimMessageID;
            int tempActorID = ((Actor)_opusGlb.ActiveBusiness).ActorID;
            string tempOrgno = ((MainActor)_opusGlb.ActiveBusiness).OrgNo;
            string tempClinicNo = ((BusinessBase)_opusGlb.ActiveBusiness).ClinicNo;
            // The first call only reads the result. The full fetch-and-process pass and the form
            // reload happen only when that result differs from the stored one, so an unchanged
            // answer costs one service call.
            FKResponseResultType tandenGetMessageResult = TandenGetMessage(requestID, tempOrgno, tempClinicNo);
            if (tandenGetMessageResult != result)
            {
                TandenGetMessageAndProcessClaimResponses(requestID, tempActorID, tempOrgno, tempClinicNo, ref tandenGetMessageResult);
                fillFormData(seClaimMessageID);
            }
        }
        /// <summary>
        /// Dispatches on the configured service version and overwrites result through ref with the
        /// fetched value. The trailing true argument on each fetch call is the only difference from
        /// the plain TandenGetMessage calls. Then it processes responses for the same request. If
        /// no version matches, result keeps the caller's value and nothing is processed. The fetch
        /// uses the active business's ActorID, while processing uses the businessID argument.
        /// </summary>
        private void TandenGetMessageAndProcessClaimResponses(Guid requestID, int businessID, string orgNo, string clinicID, ref FKResponseResultType result)
        {
            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.STABLE)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V2(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.LATESTFINNISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V3(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRON)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V4(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRONFINNISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V5(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRONSWEDISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V6(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.CELA)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V7(businessID, clinicID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.CELAv2)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID, true);
                _uiTVR2008Dental.ProcessClaimResponses_V8(businessID, clinicID, requestID);
            }
        }
        /// <summary>
        /// Runs the same version dispatch as TandenGetMessageAndProcessClaimResponses but only
        /// reads the result, without the trailing true argument and without processing. An
        /// unmatched version returns NONE.
        /// </summary>
        private FKResponseResultType TandenGetMessage(Guid requestID, string orgNo, string clinicID)
        {
            FKResponseResultType result = FKResponseResultType.NONE;

            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.STABLE)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.LATESTFINNISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRON)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRONFINNISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.MYRONSWEDISH)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.CELA)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.CELAv2)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicID, ((Actor)_opusGlb.ActiveBusiness).ActorID, requestID);
            }
            return result;
        }



        /// <summary>
        /// Opens file management in editable mode with the active business's permission, while
        /// btnFKFileStatusInfo_Click opens it read-only.
        /// </summary>
        private void btnAttachment_Click(object sender, EventArgs e)
        {
            OpenFKFileManagement(false, this.getPermissionForActiveBusiness());
        }
        /// <summary>
        /// Posts an OpenFileManagementFKEventArgs message naming the claim, its message id and one
        /// treatment record. In Extended mode the record comes from the treatment table and the
        /// message goes on the public channel. Otherwise it comes from the single selected grid
        /// row, goes out with the default PostMessage overload, and the file status info is
        /// refreshed afterwards.
        /// </summary>
        private void OpenFKFileManagement(bool readOnly, Permission permission)
        {
            if (_claimMode == FKClaimMode.Extended)
            {
                // Rows whose Kode equals this constant are preferred. The first match supplies
                // Record_ID, so the table must hold at least one row for the fallback below to
                // index.
                DataRow[] dataRows = _claim.ClaimMessageTreatmentsTable.Select("Kode = " + (short)0x56f4);
                if (dataRows.Length == 0)
                {
                    // it means only local claim messages, so should be a valid option
                    dataRows = _claim.ClaimMessageTreatmentsTable.Select();
                }

                var messageData = new OpenFileManagementFKEventArgs
                {
                    ClaimId = _claim.ClaimID,
                    ClaimMessageID = _claim.SeClaimMessageID.ToString(),
                    DentalRecordId = dataRows[0]["Record_ID"].ToString(),
                    ReadOnly = readOnly,
                    Permission = permission
                };
                MessageBroker.Instance().PostMessage(this, messageData, MessageQueues.PublicChannel);
            }
            else
            {
                DataGridViewSelectedRowCollection selectedRows = gridTVRRows.SelectedRows;
                // Exactly one selected row is required. With none or several selected, nothing is
                // posted and nothing is refreshed.
                if (selectedRows.Count == 1)
                {
                    int tempActorID = ((Actor)_opusGlb.ActiveBusiness).ActorID;
                    string tempOrgNo = ((MainActor)_opusGlb.ActiveBusiness).OrgNo;
                    string tempClinicNo = ((BusinessBase)_opusGlb.ActiveBusiness).ClinicNo;
                    // The grid's SeClaimMessageTreatmentsID cell is parsed as an int, and the
                    // matching table row supplies the Record_ID.
                    int selectedRow = int.Parse(selectedRows[0].Cells["SeClaimMessageTreatmentsID"].Value.ToString());
                    DataRow[] dataRows = _claim.ClaimMessageTreatmentsTable.Select("SeClaimMessageTreatmentsID = " + selectedRow.ToString());
                    var messageData = new OpenFileManagementFKEventArgs
                    {
                        ClaimId = _claim.ClaimID.ToString(),
                        ClaimMessageID = _claim.SeClaimMessageID.ToString(),
                        DentalRecordId = dataRows[0]["Record_ID"].ToString(),
                        ReadOnly = readOnly,
                        Permission = permission
                    };
                    MessageBroker.Instance().PostMessage(this, messageData);
                    RefreshFKFileStatusInfo(_claim.SeClaimMessageID);
                }
            }
        }

        /// <summary>
        /// Narrows the selection to the double-clicked row only, which gives OpenFKFileManagement
        /// the single selected row it needs.
        /// </summary>
        private void gridTVRRows_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (gridTVRRows.RowCount > 0)
            {
                gridTVRRows.ClearSelection();
                gridTVRRows.Rows[e.RowIndex].Selected = true;
            }
        }

        private void btnFKFileStatusInfo_Click(object sender, EventArgs e)
        {
            OpenFKFileManagement(true, this.getPermissionForActiveBusiness());
        }
        /// <summary>
        /// Reloads the form after the attachment window closes, so the changed file state shows. A
        /// form with no saved claim id, where _tvrID is not positive, is left as it is. The cursor
        /// is reset either way.
        /// </summary>
        public void frmTVR2008_CloseFKFileAttachment()
        {
            Cursor = Cursors.WaitCursor;
            if (_tvrID > 0) //means its not new tvr
            {
                fillFormData(_tvrID);
            }
            Cursor = Cursors.Default;
        }
        #endregion

        /// <summary>
        /// Checking the box shows the STB fields and recomputes the limits. Unchecking hides them
        /// and clears the amount. The row ATB/STB markings are refreshed in both cases.
        /// </summary>
        private void cbUseSTB_CheckedChanged(object sender, EventArgs e)
        {
            if (cbUseSTB.Checked)
            {
                ShowHideSTB(true);
                LoadSTBInfo();
            }
            else
            {
                ShowHideSTB(false);
                txtSTBAmount.Text = "";
            }
            MarkRowATBSTBUsage();

        }

        /// <summary>
        /// Fills the patient-group combo with every STBPatientGroups row. Each item's Code holds
        /// the row id as a string, which SavePatientGroup parses back, and its Text holds the Code
        /// column. The item whose id equals the argument becomes selected, so an id with no
        /// matching row leaves no selection.
        /// </summary>
        private void SetSTBPatientGroup(int stbPatientGroup_ID)
        {
            string sqlSTBGroups = "select STBPatientGroupsID, Code, [Text] from STBPatientGroups";
            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlSTBGroups);
            if (ds.Tables[0] != null && ds.Tables[0].Rows.Count > 0)
            {
                ComboBoxItem cBoxItem = null;
                foreach (DataRow row in ds.Tables[0].Rows)
                {
                    cBoxItem = new ComboBoxItem();
                    cBoxItem.Code = row["STBPatientGroupsID"].ToString();
                    cBoxItem.Text = row["Code"].ToString();
                    cboSTBPatientGroup.Items.Add(cBoxItem);
                    if ((int)row["STBPatientGroupsID"] == stbPatientGroup_ID)
                    {
                        cboSTBPatientGroup.SelectedItem = cBoxItem;
                    }
                }
            }

        }

        /// <summary>
        /// Shows the STB group box when any row's TreatmentCode is in the valid STB code list. It
        /// then always hides the inner STB controls, leaving them to cbUseSTB_CheckedChanged.
        /// </summary>
        private void ShowHideSTB(DataTable dt)
        {
            DataRow[] stbRows = dt.Select("TreatmentCode IN (" + GetValidSTBTreatmentCodes() + ")");
            if (stbRows.FirstOrDefault() != null)
            {
                gbSTB.Visible = true;
            }
            ShowHideSTB(false);

        }
        private void ShowHideSTB(bool visible)
        {
            lblSTBAmount.Visible = visible;
            txtSTBAmount.Visible = visible;
            lblSTBPatientGroup.Visible = visible;
            cboSTBPatientGroup.Visible = visible;
            lblSTBMax.Visible = visible;
            lblSTBMaxAmount.Visible = visible;
            lblSTBPatient.Visible = visible;
            lblSTBPatientAmount.Visible = visible;
        }

        /// <summary>
        /// Returns false and focuses the offending control when STB is checked but the amount is
        /// empty or no patient group is selected. When both are present the chosen group is stored
        /// on the patient before returning true. Unchecked STB always passes.
        /// </summary>
        private bool CheckSTBAmountAndGroup()
        {
            if (cbUseSTB.Checked)
            {
                if (cbUseSTB.CheckState == CheckState.Checked && String.IsNullOrEmpty(txtSTBAmount.Text))
                {
                    UserMessage.ShowWarning("Ange ett belopp för hur mycket STB (särskilt tandvårdsbidrag) som ska användas.");
                    txtSTBAmount.Focus();
                    return false;
                }

                if (cboSTBPatientGroup.SelectedIndex < 0)
                {
                    UserMessage.ShowWarning("STB patientgrupp måste anges!");
                    cboSTBPatientGroup.Focus();
                    return false;
                }

                SavePatientGroup();

            }
            else
            {
                return true;
            }
            return true;
        }
        /// <summary>
        /// Writes to the database only when the selected group differs from the patient's stored
        /// STBPatientGroup_ID, so saving the same group twice makes no call.
        /// </summary>
        private void SavePatientGroup()
        {
            ComboBoxItem cboItem = (ComboBoxItem)cboSTBPatientGroup.SelectedItem;
            if (cboItem != null && int.Parse(cboItem.Code) != _ph.Data.STBPatientGroup_ID)
            {
                int actorId = ((Actor)_ph.Data).ActorID;
                int groupId = int.Parse(cboItem.Code);
                PatientController pc = new PatientController();
                pc.UpdateSePatientSTBPatientGroup(actorId, groupId);
            }
        }
        /// <summary>
        /// Works out the maximum STB for this claim and the patient's available STB, shows both,
        /// and then runs the over-price check. The patient lookup and the cap below run only while
        /// dsFkPatient is null. Later calls reuse the loaded values but still clamp the maximum
        /// against the available amount.
        /// </summary>
        private void LoadSTBInfo()
        {
            if (_claim != null)
            {
                _maxSTBToUse = _claim.MaxSTBToUse();
                if (dsFkPatient == null)
                {
                    dsFkPatient = _opusGlb.DentalWebService.GetSeFKPatientByActorID(((Actor)_ph.Data).ActorID);
                    if (dsFkPatient.Tables["SeFkPatientActor"].Rows[0]["StbAmountAvailable"] != DBNull.Value)
                    {
                        // A missing StbAmountAvailable falls back to 1000 in the branch below.
                        _STBamountAvailable = (decimal)dsFkPatient.Tables["SeFkPatientActor"].Rows[0]["StbAmountAvailable"];
                    }
                    else
                    {
                        _STBamountAvailable = 1000; // navision logic: ignore it at first invoice
                    }
                    // If every treatment falls before the cutoff date in the loop, the claim
                    // maximum becomes 600 and the available amount is held to at most 600. A
                    // single treatment on or after that date lifts this cap. A claim with no
                    // treatments skips it.
                    var treatments = _claim.Treatments;
                    if (treatments.Count() > 0)
                    {
                        bool isTreatment2025 = true;
                        foreach (var treatment in treatments)
                        {

                            if (treatment.TreatmentDate >= new DateTime(year: 2026, month: 1, day: 1))
                            {
                                isTreatment2025 = false;
                            }
                        }
                        if (isTreatment2025)
                        {
                            _maxSTBToUse = 600;
                            if (_STBamountAvailable > 600)
                            {
                                _STBamountAvailable = 600;
                            }
                        }
                    }
                }
                // The maximum can never exceed what the patient has. Example: a claim maximum of
                // 900 with 1500 available, all treatments before the cutoff, becomes 600 and 600.
                // The same claim with 400 available becomes 400 and 400.
                if (_maxSTBToUse > _STBamountAvailable)
                    _maxSTBToUse = _STBamountAvailable;
                lblSTBMaxAmount.Text = _maxSTBToUse.ToString();
                lblSTBPatientAmount.Text = _STBamountAvailable.ToString();
                IsSTBOk();
            }
        }

        /// <summary>
        /// Valid only when the STB amount plus the ATB amount does not exceed the claim's total
        /// price. Example: STB 300 plus ATB 500 is 800, against a total of 700, so the method warns
        /// about an excess of 100 and returns false.
        /// </summary>
        private bool IsSTBOk()
        {
            bool isOk = false;
            decimal atbstb = GetSTBAmount() + GetATBAmount();
            decimal totalPrice = _claim.CalculateTotPrice();
            if (totalPrice < atbstb)
            {
                ShowSTBWarning(atbstb - totalPrice);
                isOk = false;
            }
            else
            {
                isOk = true;
            }
            return isOk;
        }

        private void ShowSTBWarning(decimal excessAmount)
        {
            // The suggested maximum is the entered STB minus the excess. In the example above that
            // is 300 minus 100, giving 200, which brings STB plus ATB down to the total price.
            decimal maxSTBUse = GetSTBAmount() - excessAmount;
            UserMessage.ShowWarning("Du överskrider STB med: " + excessAmount.ToString() + Environment.NewLine +
                                    "Maxbelopp för STB i denna ersättnigsbegäran är " + maxSTBUse.ToString() + Environment.NewLine +
                                    "Korrigera STB innan du kontrollerar, skickar eller sparar");
        }

        private void txtSTBAmount_TextChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Runs only on non-empty text. Text that double.TryParse rejects under the current culture
        /// is cleared. A numeric amount above _maxSTBToUse is replaced by that maximum, without
        /// re-marking the rows. A numeric amount within the limit re-marks the rows.
        /// </summary>
        private void txtSTBAmount_Leave(object sender, EventArgs e)
        {
            if (!String.IsNullOrEmpty(txtSTBAmount.Text))
            {
                double n;
                bool isNumeric = double.TryParse(txtSTBAmount.Text, out n);
                if (isNumeric)
                {
                    if (GetSTBAmount() > _maxSTBToUse)
                    {
                        UserMessage.ShowInformation("Du kan inte ange ett högre STB-belopp än vad patienten har tillgängligt eller vad som är max för denna ersättningsbegäran." + Environment.NewLine +
                            "Korrigera beloppet!");
                        txtSTBAmount.Text = _maxSTBToUse.ToString();
                    }
                    else
                    {
                        MarkRowATBSTBUsage();
                    }
                }
                else
                {
                    UserMessage.ShowInformation("Felaktigt tecken i belopp");
                    txtSTBAmount.Text = "";
                }
            }
        }



        /// <summary>
        /// Returns false only when the user declines the confirmation shown when the checked ATB
        /// amounts exceed the claim's total price. With no ATB usage, no box checked, or any
        /// exception, which is passed to HandleError, it returns true.
        /// </summary>
        private bool ShouldATBBeUsed()
        {
            decimal sumOfAtb = 0.0M;
            try
            {
                if (GetATBUsageCount() > 0)
                {
                    // Only the checked boxes count toward the sum: Amount1, Amount2, or both added
                    // together. Example: Amount1 400 and Amount2 300 with both checked give 700,
                    // compared against the total price.
                    if (chkATB1.Checked == true && chkATB2.Checked == false)
                    {
                        sumOfAtb = _ph.FkPatientData.Amount1;
                    }
                    else if (chkATB2.Checked == true && chkATB1.Checked == false)
                    {
                        sumOfAtb = _ph.FkPatientData.Amount2;
                    }
                    else if (chkATB1.Checked == true && chkATB2.Checked == true)
                    {
                        sumOfAtb = _ph.FkPatientData.Amount1 + _ph.FkPatientData.Amount2;
                    }

                    if (sumOfAtb > _claim.CalculateTotPrice())
                    {
                        DialogResult dlgRes = UserMessage.ShowQuestion("Åtgärdernas pris är lägre än begärt ATB-belopp. Vill du ändå fortsätta?");
                        if (dlgRes == DialogResult.Yes)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }

                    }
                    else
                    {
                        return true;
                    }
                }
                else
                {
                    return true;
                }

            }
            catch (Exception exp)
            {
                HandleError(exp);
                return true;
            }


        }
    }
}
