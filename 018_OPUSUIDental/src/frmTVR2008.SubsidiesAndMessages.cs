/*
 * Supports the dental claim form with subsidy and messaging logic: it maps service error codes,
 * decides whether a new high-cost treatment period applies, and manages the STB (special subsidy)
 * inputs, caps and warnings. MarkRowATBSTBUsage spreads the entered STB and ATB amounts over the
 * claim's treatments, most expensive first, and marks the grid rows that receive them. Fetching a
 * claim response dispatches on the configured service version, and the form is reloaded only when
 * the result has changed. Treatments can also be checked against a subsidy validation service,
 * which sets each row's subsidy type, and the attachment buttons open file management through the
 * message broker.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Main;
using OPUS.UI.Dental.Services;
using OPUS.UI.General;
using FKClaimMode = OPUS.Main.FKClaimMode;
using FKErrorResponseCode = OPUS.Main.FKErrorResponseCode;
using FKResponseResultType = OPUS.Main.FKResponseResultType;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        #region Methods

        /// <summary>
        /// Maps the error table of an OpusException to a known response code. More than one error
        /// row is treated as Undefined, so only a single error is ever classified; any exception
        /// while reading the table also yields Undefined. The ref parameter is only read, never
        /// reassigned.
        /// </summary>
        private FKErrorResponseCode getError(ref OpusException tempOex)
        {
            try
            {
                if (tempOex.ErrorTable.Rows.Count > 1)
                {
                    return FKErrorResponseCode.Undefined;
                }
                // The first row's ErrorCode is turned into a string so the switch below can match
                // codes by their text.
                string resultString =
                    SQLExtensionClass.FirstRowOrDefault<int>(tempOex.ErrorTable, "ErrorCode").ToString();
                switch (resultString)
                {
                    case "221":
                    case "321":
                        return FKErrorResponseCode.IncorrectSubmitter;
                    case "327":
                        return FKErrorResponseCode.IncorrectDiagnosisCode;
                    default:
                        return FKErrorResponseCode.Undefined;
                }
            }
            catch (Exception)
            {
                return FKErrorResponseCode.Undefined;
            }
        }

        /// <summary>
        /// Returns true only when the patient's high-cost start date falls after both the last
        /// recorded treatment date and the first treatment on this claim. The result is memoised
        /// through _treatmentPeriodChecked, so a second call returns false without querying. The
        /// out date gets the high-cost start date, or MinValue when the method returns early.
        /// </summary>
        private bool NewTreatmentPeriodExists(int actorID, out DateTime treatmentDate)
        {
            // These start values make the final comparisons fail when data is missing: with no
            // Journal date, MinValue is never later than any date, and with no last treatment
            // date, nothing is later than MaxValue.
            DateTime HighCostStartDate = DateTime.MinValue;
            DateTime LastTreatmentDate = DateTime.MaxValue;
            treatmentDate = DateTime.MinValue;
            DateTime oldestDateToMatter = DateTime.Today.AddDays(-1);
            DateTime highCostCampaignStart = new DateTime(2005, 1, 1);

            // Once a period has been evaluated, later calls report false so the caller acts on it
            // only once.
            if (_treatmentPeriodChecked)
            {
                return false;
            }

            DataSet checkData = _opusGlb.DentalWebService.GetTreatmentPeriodStart(actorID);

            DateTime earliestTVRTreatment = DateTime.MaxValue;
            // The claim's first treatment is taken as its earliest; MaxValue stays in place when
            // the claim has no treatments, so the check at the end of the method never rejects in
            // that case.
            if (_claim != null && _claim.HasClaim && _claim.HasTreatments)
            {
                earliestTVRTreatment = _claim.Treatments.First().TreatmentDate;
            }

            // These early returns happen before the flag is set, so a patient without an actor row
            // is queried again on the next call.
            if (checkData.Tables["SeFkPatientActor"].Rows.Count < 1)
            {
                return false;
            }
            // A start date before the fixed cutoff, together with a last check later than
            // yesterday, counts as already handled, and the method exits without reading further.
            if (checkData.Tables["SeFkPatientActor"].Rows[0]["HighCostStartDate"] != DBNull.Value &&
                checkData.Tables["SeFkPatientActor"].Rows[0]["LastCheckedDate"] != DBNull.Value &&
                (DateTime)checkData.Tables["SeFkPatientActor"].Rows[0]["HighCostStartDate"] < highCostCampaignStart &&
                (DateTime)checkData.Tables["SeFkPatientActor"].Rows[0]["LastCheckedDate"] > oldestDateToMatter)
            {
                return false;
            }

            if (checkData.Tables["SeFKPatientActor"].Rows.Count > 0)
            {
                if (checkData.Tables["SeFkPatientActor"].Rows[0]["LastTreatmentdate"] != DBNull.Value)
                {
                    LastTreatmentDate = (DateTime)checkData.Tables["SeFkPatientActor"].Rows[0]["LastTreatmentdate"];
                }
            }
            if (checkData.Tables["Journal"].Rows.Count > 0)
            {
                if (checkData.Tables["Journal"].Rows[0]["Dato"] != DBNull.Value)
                {
                    HighCostStartDate = (DateTime)checkData.Tables["Journal"].Rows[0]["Dato"];
                }
            }

            // The out value is set before the flag and the comparisons, so callers receive the
            // Journal date even when the method returns false.
            treatmentDate = HighCostStartDate;

            _treatmentPeriodChecked = true;

            // Example: a start of 10 March with the claim's first treatment on 1 March returns
            // false here; a start of 10 March, a first claim treatment on 15 March and a last
            // treatment on 1 February returns true below.
            if (HighCostStartDate.Date > earliestTVRTreatment)
            {
                return false;
            }

            return HighCostStartDate.Date > LastTreatmentDate.Date;
        }

        /// <summary>
        /// Selecting exactly the double-clicked row sets up the single selection that
        /// OpenFKFileManagement needs when it is not in central assessment mode.
        /// </summary>
        private void gridTVRRows_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (gridTVRRows.RowCount > 0)
            {
                gridTVRRows.ClearSelection();
                gridTVRRows.Rows[e.RowIndex].Selected = true;
            }
        }

        /// <summary>
        /// Reloads the form after the attachment view closes, but only for a form that already has
        /// a stored record, meaning a positive _tvrID.
        /// </summary>
        public void frmTVR2008_CloseFKFileAttachment()
        {
            Cursor = Cursors.WaitCursor;
            if (_tvrID > 0)
            {
                fillFormData(_tvrID);
            }
            Cursor = Cursors.Default;
        }

        /// <summary>
        /// Ticking the box shows the STB fields and loads the patient's limits; clearing it hides
        /// them and empties the amount. In both cases the grid markings are recalculated so they
        /// match the new state.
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
        /// Fills the patient-group combo from every STBPatientGroups row, with the row ID as the
        /// item code and the group code as the shown text, and selects the item whose ID matches
        /// the argument. Items are appended, not replaced, and nothing is selected when no ID
        /// matches.
        /// </summary>
        private void SetSTBPatientGroup(int stbPatientGroup_ID)
        {
            DataSet dsGroups = DatabaseFactory.ExecuteDataSet(@"select STBPatientGroupsID, Code, [Text] from STBPatientGroups", null, null, null, 30, CommandType.Text);
            if (dsGroups.Tables[0] != null)
            {
                if (dsGroups.Tables[0].Rows.Count > 0)
                {
                    ComboBoxItem comboBoxItem = null;
                    foreach (DataRow groupRow in dsGroups.Tables[0].Rows)
                    {
                        comboBoxItem = new ComboBoxItem();
                        comboBoxItem.Code = groupRow["STBPatientGroupsID"].ToString();
                        comboBoxItem.Text = groupRow["Code"].ToString();
                        cboSTBPatientGroup.Items.Add(comboBoxItem);
                        if ((int)groupRow["STBPatientGroupsID"] == stbPatientGroup_ID)
                        {
                            cboSTBPatientGroup.SelectedItem = comboBoxItem;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Shows the STB group box when at least one row has a treatment code in the valid STB
        /// list. The detailed STB fields are hidden either way and appear only when the STB
        /// checkbox is ticked.
        /// </summary>
        private void ShowHideSTB(System.Data.DataTable dt)
        {
            var treatned = dt.Select($"TreatmentCode IN ({GetValidSTBTreatmentCodes()})").FirstOrDefault();
            if (treatned != null)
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
        /// Validation before a check, send or save: when STB is in use, both an amount and a
        /// patient group are required, and a warning is shown and focus moved to the missing field.
        /// When STB is not in use it passes at once.
        /// </summary>
        private bool CheckSTBAmountAndGroup()
        {
            if (cbUseSTB.Checked)
            {
                if (cbUseSTB.CheckState == CheckState.Checked && string.IsNullOrEmpty(txtSTBAmount.Text))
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

        private void SavePatientGroup()
        {
            // Method intentionally left empty.
        }

        /// <summary>
        /// Works out the STB ceiling for this claim. The patient's available amount is fetched only
        /// on the first call and cached in dsFkPatient and _STBamountAvailable. A null value falls
        /// back to 1000, and claims whose treatments all fall before the fixed date are capped at
        /// 600. Later calls recompute _maxSTBToUse from the claim and cap it by the cached amount,
        /// which is already at most 600 in that case.
        /// </summary>
        private void LoadSTBInfo()
        {
            if (_claim != null)
            {
                _maxSTBToUse = _claim.MaxSTBToUse();
                if (dsFkPatient is null)
                {
                    dsFkPatient = _opusGlb.DentalWebService.GetSeFKPatientByActorID(_ph.Data.ActorID);
                    if (dsFkPatient.Tables["SeFkPatientActor"].Rows[0]["StbAmountAvailable"] != DBNull.Value)
                {
                        _STBamountAvailable = (decimal)dsFkPatient.Tables["SeFkPatientActor"].Rows[0]["StbAmountAvailable"];
                    }
                    else
                    {
                        _STBamountAvailable = 1000;
                    }
                    var treatments = _claim.Treatments;
                    if (treatments.Count() > 0)
                    {
                        bool allBefore2026 = true;
                        foreach (var treatment in treatments)
                        {
                            if (treatment.TreatmentDate >= new DateTime(2026, 1, 1))
                            {
                                allBefore2026 = false;
                            }
                        }
                        if (allBefore2026)
                        {
                            _maxSTBToUse = 600;
                            if (_STBamountAvailable > 600)
                            {
                                _STBamountAvailable = 600;
                            }
                        }
                    }
                }
                // The ceiling is the smaller of the claim maximum and the patient's balance; for
                // example, a claim maximum of 900 with 600 available shows 600.
                if (_maxSTBToUse > _STBamountAvailable)
                {
                    _maxSTBToUse = _STBamountAvailable;
                }
                lblSTBMaxAmount.Text = _maxSTBToUse.ToString();
                lblSTBPatientAmount.Text = _STBamountAvailable.ToString();
                // Only the warning side effect matters here; the boolean result is discarded.
                IsSTBOk();
            }
        }

        /// <summary>
        /// Warns when STB plus ATB together exceed the claim's total price. For example, STB 500
        /// and ATB 300 against a total of 700 gives an excess of 100, and the warning reports 400
        /// as the highest STB for this claim.
        /// </summary>
        private bool IsSTBOk()
        {
            bool result = false;

            var stb = GetSTBAmount();
            var th = GetATBAmount();
            var stbTh = stb + th;
            var total = _claim.CalculateTotPrice();
            if (total < stbTh)
            {
                ShowSTBWarning(stbTh - total);
                result = false;
            }
            else
            {
                result = true;
            }

            return result;
        }

        private void ShowSTBWarning(decimal excessAmount)
        {
            // The suggested maximum is the entered STB less the excess, so lowering STB to this
            // value makes STB plus ATB equal the total price.
            var maxStbForThis = GetSTBAmount() - excessAmount;
            UserMessage.ShowWarning($"Du överskrider STB med: {excessAmount}{Environment.NewLine}Maxbelopp för STB i denna ersättnigsbegäran är {maxStbForThis}{Environment.NewLine}Korrigera STB innan du kontrollerar, skickar eller sparar");
        }

        private void txtSTBAmount_TextChanged(object sender, EventArgs e)
        {
            // Method intentionally left empty.
        }

        /// <summary>
        /// Runs when the amount field loses focus. Empty text is left alone, non-numeric text is
        /// cleared, and an amount above _maxSTBToUse is replaced by that maximum. The row markings
        /// are recalculated only when the amount is accepted as entered.
        /// </summary>
        private void txtSTBAmount_Leave(object sender, EventArgs e)
        {
            if (!String.IsNullOrEmpty(txtSTBAmount.Text))
            {
                if (double.TryParse(txtSTBAmount.Text, out _))
                {
                    if (GetSTBAmount() > _maxSTBToUse)
                    {
                        UserMessage.ShowInformation($"Du kan inte ange ett högre STB-belopp än vad patienten har tillgängligt eller vad som är max för denna ersättningsbegäran.{Environment.NewLine}Korrigera beloppet!");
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
        #endregion // Methods

        private bool ShouldATBBeUsed()
        {
            return true;
        }
        /// <summary>
        /// Spreads the STB amount and then the ATB amount over the claim's treatments, most
        /// expensive first, and marks the grid rows that receive each subsidy with "X". Each
        /// dictionary stores, per treatment ID, the part of the price left uncovered after that
        /// subsidy.
        /// </summary>
        private void MarkRowATBSTBUsage(bool setAteSte = false)
        {
            var Table = (DataTable)gridTVRRows.DataSource;

            // Find rows that should get STB, those with the most expensive treatments
            Dictionary<int, decimal> stbsTreatment = new Dictionary<int, decimal>();
            Dictionary<int, decimal> atbsTreatment = new Dictionary<int, decimal>();
            decimal usableATBAmount = GetATBAmount();
            decimal usableSTBAmount = GetSTBAmount();

            // For a claim loaded with STB, the amount comes straight from the text box and
            // overrides GetSTBAmount, and STB is applied even when the checkbox is not ticked.
            if(loadedSTB)
            {
                usableSTBAmount = decimal.Parse(this.txtSTBAmount.Text);
            }

            if ((cbUseSTB.Checked && usableSTBAmount > 0)|| (loadedSTB && usableSTBAmount > 0))
            {
                var stbs = _claim.ClaimMessageTreatmentsTable.Select($"TreatmentCode IN ({GetValidSTBTreatmentCodes()})");
                foreach (DataRow row in stbs.OrderByDescending(a => a.Field<object>("Price")).ThenBy(a => a.Field<object>("Price")).ToList())
                {
                    if (!(usableSTBAmount > 0))
                    {
                        break;
                    }
                    // Example with 600 STB and prices 500 and 300: the first row leaves 0
                    // uncovered and 100 STB remains; the second leaves 200 uncovered and the
                    // balance drops to -200, so the loop stops at the next row.
                    decimal amount = decimal.Parse(row["Price"].ToString()) < usableSTBAmount ? 0 : decimal.Parse(row["Price"].ToString()) - usableSTBAmount;
                    stbsTreatment.Add((int)row["SeClaimMessageTreatmentsID"], amount);
                    usableSTBAmount -= decimal.Parse(row["Price"].ToString());
                }
            }

            if (chkATB1.Checked || chkATB2.Checked)
            {
                if (usableATBAmount > 0)
                {
                    var atbs = _claim.ClaimMessageTreatmentsTable.Select();
                    foreach (DataRow row in atbs.OrderByDescending(a => a.Field<object>("Price")).ThenBy(a => a.Field<object>("Price")).ToList())
                    {
                        if (!(usableATBAmount > 0))
                        {
                            break;
                        }
                        // A row already given STB receives ATB only for its uncovered remainder. A
                        // row that STB fully covered, with a remainder of 0, gets no ATB and no
                        // ATB mark.
                        if (stbsTreatment.ContainsKey((int)row["SeClaimMessageTreatmentsID"]))
                        {
                            decimal stbAmount = 0;
                            if (stbsTreatment.TryGetValue((int)row["SeClaimMessageTreatmentsID"], out stbAmount))
                            {
                                if (stbAmount > 0)
                                {
                                    // Continuing the example with 150 ATB: the row with 200
                                    // uncovered keeps 50 uncovered and the ATB balance becomes
                                    // -50, which ends the loop.
                                    decimal amount = stbAmount < usableATBAmount ? 0 : stbAmount - usableATBAmount;
                                    stbsTreatment[(int)row["SeClaimMessageTreatmentsID"]] = amount;
                                    atbsTreatment.Add((int)row["SeClaimMessageTreatmentsID"], amount);
                                    usableATBAmount -= stbAmount;
                                }
                            }
                        }
                        else
                        {
                            decimal amount = decimal.Parse(row["Price"].ToString()) < usableATBAmount ? 0 : decimal.Parse(row["Price"].ToString()) - usableATBAmount;
                            atbsTreatment.Add((int)row["SeClaimMessageTreatmentsID"], amount);
                            usableATBAmount -= decimal.Parse(row["Price"].ToString());
                        }
                    }
                }
            }


            // Markings are rewritten for every grid row, so a row that lost its subsidy gets its
            // mark cleared. With setAteSte the subsidy type text is also refreshed from the stored
            // SubsidyType.
            if (Table != null)
            {
                foreach (DataRow row in Table.Rows)
                {
                    row["ATBUsage"] = atbsTreatment.ContainsKey((int)row["SeClaimMessageTreatmentsID"]) ? "X" : "";
                    row["STBUsage"] = stbsTreatment.ContainsKey((int)row["SeClaimMessageTreatmentsID"]) ? "X" : "";
                    if (setAteSte)
                    {
                        row["SubsidyTypeText"] = GetSubsityTypeText(Functions.NotDBNullInt(row["SubsidyType"]));
                    }
                }
            }
        }

        /// <summary>
        /// Subsidy type 0 maps to "ATE" and 1 to "STE"; any other value, including the 0 that
        /// NotDBNullInt is used to give for DBNull, follows the same mapping, so unknown types show
        /// as blank.
        /// </summary>
        private string GetSubsityTypeText(int subsidyType)
        {
            if (subsidyType == 0)
            {
                return "ATE";
            }
            else if (subsidyType == 1)
            {
                return "STE";
            }
            return "";
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Fetches the claim response through the method that matches the configured service
        /// version, without processing the claim responses (last argument false). An unrecognised
        /// version makes no call and returns Undefined.
        /// </summary>
        private FKResponseResultType TandenGetMessage(Guid requestID, string orgNo, string clinicID)
        {
            FKResponseResultType result = FKResponseResultType.Undefined;

            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi52)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi521SP1)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi524SP1)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi4250)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi610)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi74)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }
            else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.FKServiceVersionFi80)
            {
                result = _uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, false);
            }

            return result;
        }

        /// <summary>
        /// Fetches again with processing enabled (last argument true), then runs the matching
        /// ProcessClaimResponses for the same version. For an unrecognised version nothing is
        /// called and the ref result keeps its incoming value.
        /// </summary>
        private void TandenGetMessageAndProcessClaimResponses(Guid requestID, int businessID, string orgNo, string clinicID, ref FKResponseResultType result)
        {
            switch (_opusGlb.App.FKServiceVersion)
            {
                case FKServiceVersion.FKServiceVersionFi52:
                    result = _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V2(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi521SP1:
                    result = _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V3(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi524SP1:
                    result = _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V4(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi4250:
                    result = _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V5(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi610:
                    result = _uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V6(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi74:
                    result = _uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V7(businessID, clinicID, requestID);
                    break;
                case FKServiceVersion.FKServiceVersionFi80:
                    result = _uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicID, _opusGlb.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V8(businessID, clinicID, requestID);
                    break;
            }
        }

        /// <summary>
        /// Polls for a response to the submitted claim. It does nothing when there is no claim or
        /// request ID, and it refuses to fetch again when a submitted claim already holds an
        /// accepted answer, with or without suspicion.
        /// </summary>
        private void GetMessage()
        {
            if (!_claim.HasClaim)
            {
                return;
            }
            if (_claim.RequestID == Guid.Empty)
            {
                return;
            }
            FKResponseResultType previousResult = _claim.FKResponseResultType;
            if (_claim.SubmittedDate > DateTime.MinValue)
            {
                if (previousResult == FKResponseResultType.Accepted || previousResult == FKResponseResultType.AcceptedWithSuspicion)
                {
                    UserMessage.ShowWarning("Det finns redan ett godkänt svar på denna begäran!\nSvar kommer inte att hämtas på nytt.");
                    return;
                }
            }

            Cursor = Cursors.WaitCursor;

            // The request and claim IDs are copied before any service call, because fillFormData
            // reloads the claim data afterwards.
            Guid tempRequestID = _claim.RequestID;
            int tandvardsIntygsID = _claim.SeClaimMessageID;
            int businessID = _opusGlb.ActiveBusiness.ActorID;
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            string clinicID = _opusGlb.ActiveBusiness.ClinicNo;

            // A first fetch without processing tells whether the answer differs from the stored
            // one; the form is reloaded and responses are processed only on a change.
            var result = TandenGetMessage(tempRequestID, orgNo, clinicID);

            // if updated answer from fk
            if (result != previousResult)
            {
                TandenGetMessageAndProcessClaimResponses(tempRequestID, businessID, orgNo, clinicID, ref result);

                // Process the claimed response
                // Update the form using the newly arrived claimresponse
                fillFormData(tandvardsIntygsID);
            }
        }

        /// <summary>
        /// Writes each treatment's subsidy type from the last validation response, matched by
        /// Record_ID. The eligibility flag is converted to 0 or 1 and so becomes "ATE" or "STE";
        /// without a response every treatment gets 0 and "ATE".
        /// </summary>
        private void ApplySio10T()
        {
            foreach (var treatment in _claim.Treatments)
            {
                var stbValue = 0;
                if (_sioValdationResponse != null)
                {
                    stbValue = Convert.ToInt16(_sioValdationResponse.ValidationResults.FirstOrDefault(row => row.Treatment.Id == treatment.Record_ID).EligibleForSpecialSubsidy);
                }

                treatment.Row["SubsidyType"] = stbValue;
                treatment.Row["SubsidyTypeText"] = GetSubsityTypeText(stbValue);
            }
        }

        /// <summary>
        /// Sends the claim's treatments to the subsidy validation service and stores the reply in
        /// _sioValdationResponse for ApplySio10T. Customers who fail the birth-date check skip
        /// validation and the method returns true. A failed call returns false and leaves any
        /// earlier response in place.
        /// </summary>
        private bool UpdateSio10T()
        {
            var currentCustomer = _opusGlb.ActiveCustomerHandler;
            if (!SioValidatorHelper.IsCompentation67(currentCustomer.Data.BirthDate))
            {
                return true;
            }

            var treatments = new List<SioValidationHttpClient.TreatmentDto>();

            foreach (var a in _claim.Treatments)
            {
                // A position that does not parse as a number is sent as tooth 0.
                int tooth = 0;
                int.TryParse(a.Position, out tooth);

                // The Referral column supplies the price type, and DBNull is sent as 0.
                object evaluation = a.Row["Referral"];

                treatments.Add(new SioValidationHttpClient.TreatmentDto
                {
                    Id = a.Record_ID,
                    ProcedureCode = a.TreatmentCode,
                    ConditionCode = Convert.ToString(a.Row["DiagnosisCode"]),
                    PriceType = !Convert.IsDBNull(evaluation) ? Convert.ToInt16(evaluation) : 0,
                    Fee = Convert.ToDouble(a.Price),
                    ToothPosition = tooth,
                    TreatmentDate = a.TreatmentDate.ToString("yyyy-MM-dd")
                });
            }

            // The age uses calendar years alone; for example, someone born in December 1958 counts
            // as 67 for the whole of 2025.
            var age = DateTime.Now.Year - currentCustomer.Data.BirthDate.Year;
            var succeed = false;
            Cursor = Cursors.WaitCursor;
            try
            {
                var sioClient = new SioValidationHttpClient();
                _sioValdationResponse = sioClient.ValidateTreatmentsForSte(age, currentCustomer.Data.BirthDate, treatments);
                succeed = true;
            }
            catch
            {
            }
            // The cursor is reset after the try block, so it returns to default whether or not the
            // call succeeded.
            Cursor = Cursors.Default;

            return succeed;
        }

        /// <summary>
        /// Asks the main view to open file management for this claim by posting an event through
        /// the message broker. In central assessment mode it uses the first treatment with code
        /// 22260, or else the first treatment of any code, and posts to the Main queue. Otherwise
        /// exactly one selected grid row is required, and the file status is refreshed after
        /// posting.
        /// </summary>
        private void OpenFKFileManagement(bool readOnly, Permission permission)
        {
            if (_claimMode == FKClaimMode.CentralAssessment)
            {
                var treatments = _claim.ClaimMessageTreatmentsTable.Select("Kode = 22260");
                if(treatments.Length == 0)
                {
                    treatments = _claim.ClaimMessageTreatmentsTable.Select();
                }
                var arguments = new OpenFileManagementFKEventArgs()
                {
                    ClaimId = _claim.ClaimID,
                    ClaimMessageID = _claim.SeClaimMessageID.ToString(),
                    DentalRecordId = treatments[0]["Record_ID"].ToString(),
                    ReadOnly = readOnly,
                    Permission = permission
                };
                MessageBroker.Instance().PostMessage(this, arguments, MessageQueues.Main);
                return;
            }

            var r = gridTVRRows.SelectedRows;
            if (r.Count == 1)
            {
                int treatmentID = int.Parse(r[0].Cells["SeClaimMessageTreatmentsID"].Value.ToString());

                var dr = _claim.ClaimMessageTreatmentsTable.Select("SeClaimMessageTreatmentsID = " + treatmentID.ToString());

                OpenFileManagementFKEventArgs openFileManagementArguments = new OpenFileManagementFKEventArgs();
                openFileManagementArguments.ClaimId = _claim.ClaimID.ToString();
                openFileManagementArguments.ClaimMessageID = _claim.SeClaimMessageID.ToString();
                openFileManagementArguments.DentalRecordId = dr[0]["Record_ID"].ToString();
                openFileManagementArguments.ReadOnly = readOnly;
                openFileManagementArguments.Permission = permission;


                MessageBroker.Instance().PostMessage(this, openFileManagementArguments);

                RefreshFKFileStatusInfo(_claim.SeClaimMessageID);
            }
        }

        /// <summary>
        /// Opens attachment management read-only, for viewing file status.
        /// </summary>
        private void btnFKFileStatusInfo_Click(object sender, EventArgs e)
        {
            this.OpenFKFileManagement(true, getPermissionForActiveBusiness());
        }

        /// <summary>
        /// Opens attachment management with editing allowed, using the active business's
        /// permission.
        /// </summary>
        private void btnAttachment_Click(object sender, EventArgs e)
        {
            this.OpenFKFileManagement(false, getPermissionForActiveBusiness());
        }
    }
}
