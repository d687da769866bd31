// The piece of frmTVR2008 that holds its fields, constructors, fillFormData, the
// handlers frmTVR2008.Designer.cs wires and the GUI mode setters. The constructors are the two
// forms the callers use (UISeTVR2008.OpenTVR2008: a saved claim by its SeClaimMessageID, or new journal rows by
// their record IDs); the claim is loaded through 009 DentalWebService's GetClaimMessageByID_V8 /
// GetNewClaimMessageByRecordID_V8 into 022's SeClaimMessage, which the other pieces read as _claim.
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        private FKClaimMode _claimMode;
        private PatientHandler _ph;
        private int _tvrID = -1;
        private List<int> _recordIDs;
        // false while ATB boxes are set from code (SetUsedATB, SetATBCheckedOnAmount), so their handler ignores it
        private bool _userPressed = true;
        private bool _validatedTested;
        private bool _treatmentPeriodChecked;
        private bool loadedSTB;
        private decimal _maxSTBToUse;
        private decimal _STBamountAvailable;
        private int _teethCount;
        private int _untreatedTeethCount;
        private DataSet dsFkPatient;
        // 007's classic service, as frmTVR2008List and frmOPUS reach it: the FK compensation (GetDentalCompensationSumTVR2008)
        private OPUS.Original.Service _objService = new OPUS.Original.Service();
        // the special-subsidy validation's last answer (UpdateSio10T sets it from 022's SioValidationHttpClient, ApplySio10T reads it)
        private OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResponse _sioValdationResponse;

        public frmTVR2008(int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
            : this(patientHandler, claimMode)
        {
            _tvrID = tvrID;
            fillFormData(tvrID);
        }

        public frmTVR2008(List<int> recordIDs, PatientHandler patientHandler, FKClaimMode claimMode)
            : this(patientHandler, claimMode)
        {
            _recordIDs = recordIDs;
            fillFormData(new SeClaimMessage(_opusGlb.DentalWebService.GetNewClaimMessageByRecordID_V8(recordIDs)));
            // a new claim offers STB when a row's code allows it (a saved one shows its STB in SetUsedSTB), with the
            // patient groups to choose from (no group is kept for the patient: SavePatientGroup stores none)
            ShowHideSTB(_claim.ClaimMessageTreatmentsTable);
            SetSTBPatientGroup(0);
        }

        private frmTVR2008(PatientHandler patientHandler, FKClaimMode claimMode)
        {
            InitializeComponent();
            _opusGlb = OpusGlobal.Instance();
            _uiTVR2008Dental = new UISeTVR2008();
            _ph = patientHandler;
            _claimMode = claimMode;
            _dialogResult = DialogResult.Cancel;
        }

        /// <summary>Loads the saved claim by its SeClaimMessageID and shows it.</summary>
        private void fillFormData(int seClaimMessageID)
        {
            _tvrID = seClaimMessageID;
            fillFormData(new SeClaimMessage(_opusGlb.DentalWebService.GetClaimMessageByID_V8(seClaimMessageID)));
        }

        /// <summary>
        /// Shows the claim: the patient, the treatment rows, the stored amounts, notes and FK answer, then the
        /// ATB/STB state and the buttons of the claim mode.
        /// </summary>
        private void fillFormData(SeClaimMessage claim)
        {
            _claim = claim;
            if (_ph != null && _ph.Data != null)
            {
                lblPersonalNo.Text = _ph.Data.DisplayedPersonalNo;
                lblPatientname.Text = _ph.Data.DisplayedName;
            }
            gridTVRRows.DataSource = _claim.ClaimMessageTreatmentsTable;
            if (_claim.HasClaim)
            {
                _teethCount = _claim.TeethCount;
                _untreatedTeethCount = _claim.UntreatedTeethCount;
                txtTeethCount.Text = _teethCount.ToString();
                txtUntreatedTeethCount.Text = _untreatedTeethCount.ToString();
                txtNotes.Text = _claim.Notes;
                txtLateSendingReason.Text = _claim.LateReason;
                txtPreAssessmentReason.Text = _claim.PreAssessmentReason;
                txtClaimID.Text = _claim.ClaimID;
                txtClaimAmount.Text = _claim.ClaimAmount.ToString("0.00");
                txtClaimAmountResult.Text = _claim.ClaimAmountResult.ToString("0.00");
                txtFKResponseMessage.Text = GetResponseMessageText(_claim.FKResponseResultType, _claim.FKResponseMessage);
                chkValidated.Checked = _claim.Validated;
                chkSent.Checked = _claim.SubmittedDate > DateTime.MinValue;
                chkFKResponse.Checked = _claim.FKResponseDate > DateTime.MinValue;
                chkHighcostResetflag.Checked = _claim.HighCostResetFlag;
            }
            SetUsedATB();
            SetUsedSTB();
            SetButtonsAndText();
        }

        /// <summary>The claim's attachments may be changed from the clinic that owns the claim (or a claim not yet saved).</summary>
        private Permission getPermissionForActiveBusiness()
        {
            return !_claim.HasClaim || _claim.ClinicID <= 0 || _claim.ClinicID.ToString() == _opusGlb.ActiveBusiness.ClinicNo
                ? Permission.Modify : Permission.Read;
        }

        private void SetRegularValidateSubmitGUI()
        {
            this.Text = "Ersättningsbegäran";
            btnValidateRequest.Visible = true;
            btnSubmitClaim.Visible = true;
            cmdSave.Visible = true;
            cmdValidatePreassessment.Visible = false;
            cmdSubmitPreassessment.Visible = false;
            cmdSavePreassessment.Visible = false;
        }

        private void SetValidatePreAssessmentGUI()
        {
            this.Text = "Förhandsprövning";
            btnValidateRequest.Visible = false;
            btnSubmitClaim.Visible = false;
            cmdSave.Visible = false;
            cmdValidatePreassessment.Visible = true;
            cmdSubmitPreassessment.Visible = true;
            cmdSavePreassessment.Visible = true;
            dtpPlannedTreatmentDate.Visible = lblPlannedTreatmentDate.Visible = true;
        }

        private void SetPreAssessmentValidateSubmitGUI()
        {
            SetValidatePreAssessmentGUI();
            btnSubmitClaim.Visible = true;
        }

        private void SetValidateCostEstimateGUI()
        {
            this.Text = "Kostnadsförslag";
            btnValidateRequest.Visible = true;
            btnSubmitClaim.Visible = false;
            cmdSave.Visible = false;
            cmdValidatePreassessment.Visible = false;
            cmdSubmitPreassessment.Visible = false;
            cmdSavePreassessment.Visible = false;
        }

        private void SetValidateOnlyGUI()
        {
            SetValidateCostEstimateGUI();
            this.Text = "Validering";
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.DialogResult = _dialogResult;
            Close();
        }

        private void txtTeeth_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = !char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar);
        }

        private void chkATB_CheckedChanged(object sender, EventArgs e)
        {
            if (!_userPressed)
                return;
            _ph.FkPatientData.ATB1Reserved = chkATB1.Checked;
            _ph.FkPatientData.ATB2Reserved = chkATB2.Checked;
        }


        private void SaveValidatedClaimRequest(bool createClaimRecord, bool showSaveMsg)
        {
            switch (_opusGlb.App.FKServiceVersion)
            {
                case FKServiceVersion.VersionFKInterface2ab_1: SaveValidatedClaimRequest_V2(createClaimRecord, showSaveMsg); break;
                case FKServiceVersion.VersionFKInterface2ab_2: SaveValidatedClaimRequest_V3(createClaimRecord, showSaveMsg); break;
                case FKServiceVersion.VersionFKInterface2b_1: SaveValidatedClaimRequest_V4(createClaimRecord, showSaveMsg); break;
                case FKServiceVersion.VersionFKInterface2b_2: SaveValidatedClaimRequest_V5(createClaimRecord, showSaveMsg); break;
                case FKServiceVersion.VersionFKInterface2b_3: SaveValidatedClaimRequest_V6(createClaimRecord, showSaveMsg); break;
                case FKServiceVersion.VersionFKInterface2b_5: SaveValidatedClaimRequest_V7(createClaimRecord, showSaveMsg); break;
            }
        }

        private void btnSubmitClaim_Click(object sender, EventArgs e)
        {
            frmSynchronousStatusInfo frm = new frmSynchronousStatusInfo(1);
            try
            {
                switch (_opusGlb.App.FKServiceVersion)
                {
                    case FKServiceVersion.VersionFKInterface2ab_1: SubmitClaim_V2(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2ab_2: SubmitClaim_V3(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2b_1: SubmitClaim_V4(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2b_2: SubmitClaim_V5(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2b_3: SubmitClaim_V6(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2b_5: SubmitClaim_V7(ref frm); break;
                    case FKServiceVersion.VersionFKInterface2b_8: SubmitClaim_V8(ref frm); break;
                }
            }
            catch (Exception ex)
            {
                frm.Close();
                HandleError(ex);
            }
        }
        // Shown by OpenFKFileManagement, after the attachment screen is posted: the claim's attachments
        // sent to FK, from 022's FileController.GetClaimMessageFilesInformation (Status, RegDate, ErrorCode), in the
        // designer's text of lblFileStatusInformation (the number of sent files and the latest date); the box stays
        // hidden while the claim has none.
        private string _fileStatusInformationFormat;

        private void RefreshFKFileStatusInfo(int seClaimMessageID)
        {
            if (_fileStatusInformationFormat == null)
                _fileStatusInformationFormat = lblFileStatusInformation.Text;
            DataSet files = new OPUS.BusinessLogic.Controllers.FileController().GetClaimMessageFilesInformation(seClaimMessageID);
            DataTable sent = files != null && files.Tables.Count > 0 ? files.Tables[0] : null;
            grpFKFileStatus.Visible = sent != null && sent.Rows.Count > 0;
            if (!grpFKFileStatus.Visible)
                return;
            DateTime latest = DateTime.MinValue;
            foreach (DataRow file in sent.Rows)
                if (file["RegDate"] != DBNull.Value && (DateTime)file["RegDate"] > latest)
                    latest = (DateTime)file["RegDate"];
            lblFileStatusInformation.Text = string.Format(_fileStatusInformationFormat, sent.Rows.Count, latest.ToShortDateString());
        }

        /// <summary>Validates with the web method of the active FK version (_V2 .. _V8).</summary>
        private bool ValidateRequest(bool showContinueMessage, bool showValidatedOkMsg)
        {
            switch (_opusGlb.App.FKServiceVersion)
            {
                case FKServiceVersion.VersionFKInterface2ab_1: return ValidateRequest_V2(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2ab_2: return ValidateRequest_V3(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_1: return ValidateRequest_V4(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_2: return ValidateRequest_V5(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_3: return ValidateRequest_V6(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_5: return ValidateRequest_V7(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_8: return ValidateRequest_V8(showContinueMessage, showValidatedOkMsg);
            }
            return false;
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                if (_opusGlb.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                    SaveClaim_V8();
                else if (ValidateRequest(false, false))
                    SaveValidatedClaimRequest(true, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdValidatePreassessment_Click(object sender, EventArgs e)
        {
            ValidateRequest(true, true);
        }

        private void btnValidateRequest_Click(object sender, EventArgs e)
        {
            ValidateRequest(true, true);
        }
    }
}
