/*
 * Validates the claim on this dental claim form through _uiTVR2008Dental in one of six variants
 * and reports whether the claim may proceed. Each ValidateRequest_Vn runs the same steps: clear
 * the high-cost display, enforce Check14DayRule, refresh claim amounts in Correction and New
 * modes, read teeth counts, reset flag and planned date from the controls, refresh the FK
 * high-cost fields, read the ATB and STB values, then call the matching service method and keep
 * its typed response in a field for that variant. The finally blocks refresh the form after every
 * outcome, including early returns and OpusException. The variants differ in which amount ends up
 * in ClaimAmountResult and in how final approval is checked.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Data;
using OPUS.UI.General;
using OPUS.UI.Dental;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {

        /// <summary>
        /// Decides whether the validated claim counts as approved, reading only _claim. A claim
        /// with a pre-assessment is approved at once. Otherwise HasClaim, HasTreatments and
        /// Validated must all hold, and any treatment whose ValidationResult is "D" in either case
        /// rejects the claim. Example: a validated claim with results null, null and "d" returns
        /// false. The same claim, not yet Validated, also returns false, through the else branch.
        /// </summary>
        private Boolean IsClaimFullyApproved()
        {
            // Pre-assessment short-circuits every other check, so treatment results are never
            // examined for such claims.
            if (_claim.HasBeenPreAssessment)
            {
                return true;
            }
            if (_claim.HasClaim && _claim.HasTreatments && _claim.Validated)
            {
                // ToUpper makes "d" and "D" match. Treatments with a null ValidationResult are
                // skipped rather than counted as rejected.
                if (_claim.Treatments.Any(t => (t.ValidationResult != null && t.ValidationResult.ToUpper() == "D")))
                    return false;
            }
            else
            {
                return false;
            }

            // Reached only when all three conditions held and no treatment carried a "D" result.
            return true;
        }       

        /// <summary>
        /// Variant 8 gathers the request inputs from the form and calls
        /// _uiTVR2008Dental.ValidateRequest_V8. It returns true only when a response came back and
        /// IsClaimFullyApproved accepts the claim. showValidatedOkMsg is passed to the service
        /// together with this form.
        /// </summary>
        private Boolean ValidateRequest_V8(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared first so a response from an earlier run is never read after this call. It
            // stays null if the call throws, returns null or returns another type.
            claimResponse6Type_V8 = null;
            // Stays fkUnknown unless the catch block maps an OpusException. The finally block
            // therefore passes fkUnknown on every path that does not throw one.
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            // Both amounts live outside the try so the finally block can still pass
            // totSelectedAmount to SetClaimResponseIfNull_V8. Outside New mode both stay 0.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;

            // The high-cost group is shown and both amount boxes are blanked before any check, so
            // an early return leaves them empty rather than showing figures from the last
            // validation.
            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            try
            {
                // Starts true and is lowered only when the claim has no treatments or fails the
                // approval check.
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount = 0;
                int untreatedTeethCount = 0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                // Read from the date picker only in the plan and correction modes below. In other
                // modes the current time is passed along with IsPlannedTreatmentDate set to false.
                DateTime dPlannedTreatmentDate = DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // In Correction mode only the claim total is recomputed. No Opus estimate is made,
                // so opusEstClaimAmount stays 0.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                // Order matters here. CalculateEstimatedAmount fills totSelectedAmount through
                // ref, and its result is stored in OpusClaimAmountResult before ClaimAmount and
                // LastTreatmentDate are refreshed from the treatments.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // The teeth counts are sent only when either box is enabled, and then both
                    // boxes are parsed. Text that is not a whole number makes Convert.ToInt32
                    // throw a FormatException, which the OpusException handler does not catch; the
                    // finally block still runs.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                // Copies the reset checkbox into the flag sent to the service.
                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // These four modes send the planned treatment date from the picker. Every other
                // mode, New included, puts a fixed text in the Opus high-cost box instead.
                if (_claimMode == FKClaimMode.Plan ||
                    _claimMode == FKClaimMode.PlanSend ||
                    _claimMode == FKClaimMode.Correction ||
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }

                // Runs after all control values are read and before the FK figures and the ATB and
                // STB values are gathered for the call.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    // Without a LastCheckedDate the FK box shows a fixed text and the label keeps
                    // its previous caption.
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    // The label shows the check time as two-digit year, month and day plus 24-hour
                    // time. The amount uses the "n" format, which groups thousands and shows two
                    // decimals in the current culture.
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgifter
                atbUsageCount = GetATBUsageCount();
                // These values and the usage count above are read before the treatment check, so
                // they are fetched even when the claim has no treatments.
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // The dataset, the gathered values, the claim mode and this form all go to the
                    // service. The teeth counts are already ints, so Convert.ToInt32 returns them
                    // unchanged. The returned Object is matched by type below.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V8(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // GetType() compares the exact runtime type, so any other response type,
                    // derived types included, leaves claimResponse6Type_V8 null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type))
                    {
                        claimResponse6Type_V8 = (OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        // Called here on success and again in the finally block, both times with
                        // the selected total and the current error code.
                        SetClaimResponseIfNull_V8(totSelectedAmount, errorResponseCode);
                    }

                    // Outside New mode opusEstClaimAmount is still 0, so ClaimAmountResult becomes
                    // 0 in Plan and Correction modes.
                    _claim.ClaimAmountResult = opusEstClaimAmount;

                    // Overwrites the response's claimamount with the Opus estimate, so later
                    // readers of claimResponse6Type_V8 see the same amount as ClaimAmountResult.
                    if (claimResponse6Type_V8 != null)
                        claimResponse6Type_V8.claimamount = opusEstClaimAmount;

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                        claimValidated = IsClaimFullyApproved();
                }
                else
                {
                    // A claim without treatments is never sent and counts as not validated.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // getError turns the exception into the code that the finally block passes on. The
                // exception is then handed to the base form's HandleError.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs after every return above, including the Check14DayRule and null-response
                // exits, so buttons, texts and form data are always refreshed.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V8(totSelectedAmount, errorResponseCode);
                }

                SetButtonsAndText();
                // Runs last, after SetButtonsAndText, so the fields show the state left by
                // SetClaimResponseIfNull_V8.
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        /// <summary>
        /// Variant 6 follows the same steps as ValidateRequest_V8. It calls
        /// _uiTVR2008Dental.ValidateRequest_V6 and keeps a TandenV6.ValidateClaimResponse4Type in
        /// claimResponse4Type_V6. It returns true only when IsClaimFullyApproved accepts the claim.
        /// </summary>
        private Boolean ValidateRequest_V6(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared so a response from an earlier run cannot be read if this call fails or
            // returns another type.
            claimResponse4Type_V6 = null;
            // Changed only by the catch block, so non-throwing paths pass fkUnknown to
            // SetClaimResponseIfNull_V6.
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            // Kept outside the try so the finally block can pass totSelectedAmount. Both stay 0
            // unless the mode is New.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;

            // Blanked before any check, so an early exit shows empty amount boxes.
            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount = 0;
                int untreatedTeethCount = 0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate = DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // Correction mode refreshes only the total. The estimate stays 0.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                // The estimate and totSelectedAmount must be computed before ClaimAmount and
                // LastTreatmentDate are refreshed, matching the other variants.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // Both boxes are parsed when either is enabled. Non-numeric text throws a
                    // FormatException that escapes the OpusException handler.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // Plan and correction modes send the picker date. Other modes mark the Opus
                // high-cost box with fixed text.
                if (_claimMode == FKClaimMode.Plan ||
                    _claimMode == FKClaimMode.PlanSend ||
                    _claimMode == FKClaimMode.Correction ||
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }

                // Runs after the control values are read and before the service inputs are
                // gathered.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    // No FK check time is known, so only the amount box changes and the label
                    // keeps its earlier caption.
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    // Same formatting as the other variants: two-digit year, month and day with
                    // 24-hour time, and the amount in "n" format.
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgif
                atbUsageCount = GetATBUsageCount();
                // Read before the treatment check, so these helpers run even for a claim without
                // treatments.
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // The teeth counts are already ints, so Convert.ToInt32 is an identity here.
                    // The form itself is passed as the last-but-one argument.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V6(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // The exact-type match leaves claimResponse4Type_V6 null for any other
                    // response type.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type))
                    {
                        claimResponse4Type_V6 = (OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        // New mode calls this here and again in the finally block.
                        SetClaimResponseIfNull_V6(totSelectedAmount, errorResponseCode);
                    }

                    // The Opus estimate becomes the result, which is 0 outside New mode.
                    _claim.ClaimAmountResult = opusEstClaimAmount;
                    // No null check is made before this write, so it relies on the type match
                    // above having filled claimResponse4Type_V6. A response of another type raises
                    // a NullReferenceException, which the OpusException handler does not catch.
                    claimResponse4Type_V6.claimamount = opusEstClaimAmount;

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                        claimValidated = IsClaimFullyApproved();
                }
                else
                {
                    // Without treatments nothing is sent and the result is false.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // The mapped code reaches SetClaimResponseIfNull_V6 in the finally block below.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs on every exit, so New-mode responses are always completed and the form
                // always refreshed.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V6(totSelectedAmount, errorResponseCode);
                }

                SetButtonsAndText();
                // Refreshes the fields last, after the buttons and texts are set.
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        /// <summary>
        /// Variant 3 gathers the same inputs as the later variants and calls
        /// _uiTVR2008Dental.ValidateRequest_V3. It takes ClaimAmountResult from the service
        /// response and checks approval inline instead of through IsClaimFullyApproved.
        /// </summary>
        private Boolean ValidateRequest_V3(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared so an earlier response is not reused when this call fails or returns another
            // type.
            claimResponse3Type = null;
            // Only the catch block changes this code. Non-throwing paths pass fkUnknown on.
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            // Declared before the try so the finally block can use totSelectedAmount. Both stay 0
            // unless the mode is New.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;
            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount=0;
                int untreatedTeethCount=0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate= DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // Correction mode recomputes only the total.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                // CalculateEstimatedAmount runs first and fills totSelectedAmount through ref.
                // ClaimAmount and LastTreatmentDate are refreshed afterwards.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // Either enabled box makes both boxes parse. Non-numeric text throws a
                    // FormatException that the handler below does not catch.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // Only these four modes send the picker date.
                if (_claimMode == FKClaimMode.Plan || 
                    _claimMode == FKClaimMode.PlanSend || 
                    _claimMode == FKClaimMode.Correction || 
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }
                
                // Runs after the control values are read and before the service inputs are
                // gathered.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    // No FK check time is known, so the box shows fixed text and the label is left
                    // as it was.
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    // Two-digit year, month and day plus 24-hour time for the label, and "n"
                    // format for the amount.
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }
                
                // Hämta uppgifter
                atbUsageCount = GetATBUsageCount();
                // Fetched before the treatment check, so these helpers run even for a claim
                // without treatments.
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // Sends the dataset, the gathered values, the mode and this form. It returns
                    // an Object to be matched by exact type.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V3(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // Only an exact TandenV3.ValidateClaimResponse3Type is kept. Any other type
                    // leaves claimResponse3Type null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type))
                    {
                        claimResponse3Type = (OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        if (claimResponse3Type != null)
                        {
                            decimal fkAmount = decimal.Parse(claimResponse3Type.claimamount.ToString().Replace(".", ","));
                            decimal opusAmount = decimal.Parse(opusEstClaimAmount.ToString().Replace(".", ","));
                        }
                        // New mode calls this here on success and again in the finally block.
                        SetClaimResponseIfNull_V3(totSelectedAmount, errorResponseCode);
                    }

                    // The service amount is taken only when it is nonzero. A 0 leaves
                    // ClaimAmountResult at its earlier value. Example: a response amount of
                    // 1250.50 sets ClaimAmountResult to 1250.50, while 0 changes nothing. This
                    // line needs claimResponse3Type set by the type match above.
                    if (claimResponse3Type.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse3Type.claimamount;
                    }

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                    {
                        // Inline approval check with no pre-assessment shortcut. A claim where
                        // HasClaim, HasTreatments or Validated is false stays approved here,
                        // whereas IsClaimFullyApproved would return false. Only a "D" result in
                        // either case rejects the claim.
                        if (_claim.HasClaim && _claim.HasTreatments && _claim.Validated)
                        {
                            if (_claim.Treatments.Any(t => (t.ValidationResult != null && t.ValidationResult.ToUpper() == "D")))
                                claimValidated = false;
                        }
                    }
                }
                else
                {
                    // A claim without treatments is not sent and counts as not validated.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // The code mapped here is what the finally block passes to
                // SetClaimResponseIfNull_V3.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs after every return, so the New-mode response, buttons and fields are
                // refreshed on each exit.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V3(totSelectedAmount, errorResponseCode);
                }

                SetButtonsAndText();
                // Fills the form last so the fields show the updated claim.
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        /// <summary>
        /// Variant 4 mirrors ValidateRequest_V3. It calls _uiTVR2008Dental.ValidateRequest_V4,
        /// keeps a TandenV4.ValidateClaimResponse4Type in claimResponse4Type, takes a nonzero
        /// service amount and checks approval inline.
        /// </summary>
        private Boolean ValidateRequest_V4(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared so an earlier response cannot be read after a failed or mistyped call.
            claimResponse4Type = null;
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            // Kept outside the try for use in the finally block. Both stay 0 outside New mode.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;
            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount=0;
                int untreatedTeethCount=0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate= DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // Correction mode recomputes only the total.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                // The estimate and totSelectedAmount come first, then ClaimAmount and
                // LastTreatmentDate are refreshed.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // Both boxes parse when either is enabled. Non-numeric text throws a
                    // FormatException outside the OpusException handler.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // Plan and correction modes send the picker date. Other modes show fixed text in
                // the Opus high-cost box.
                if (_claimMode == FKClaimMode.Plan || 
                    _claimMode == FKClaimMode.PlanSend || 
                    _claimMode == FKClaimMode.Correction || 
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }
                
                // Runs before the FK figures and service inputs are gathered.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    // Without a check time only the amount box changes.
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    // The label gets the FK check time and the box gets the high-cost amount in
                    // "n" format.
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgifter
                atbUsageCount = GetATBUsageCount();
                // Read even when the claim has no treatments, since this runs before that check.
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // The form and the claim mode travel with the dataset. The result is an Object
                    // matched by exact type below.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V4(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // Any other response type leaves claimResponse4Type null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type))
                    {
                        claimResponse4Type = (OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        if (claimResponse4Type != null)
                        {
                            decimal fkAmount = decimal.Parse(claimResponse4Type.claimamount.ToString().Replace(".", ","));
                            decimal opusAmount = decimal.Parse(opusEstClaimAmount.ToString().Replace(".", ","));
                        }
                        // Called here for New mode and again in the finally block.
                        SetClaimResponseIfNull_V4(totSelectedAmount, errorResponseCode);
                    }

                    // A nonzero service amount replaces ClaimAmountResult, and 0 keeps the old
                    // value. This needs claimResponse4Type to be set by the match above.
                    if (claimResponse4Type.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse4Type.claimamount;
                    }

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                    {
                        // Same inline rule as variant 3: no pre-assessment shortcut, an
                        // unvalidated claim stays approved, and any "D" result rejects.
                        if (_claim.HasClaim && _claim.HasTreatments && _claim.Validated)
                        {
                            if (_claim.Treatments.Any(t => (t.ValidationResult != null && t.ValidationResult.ToUpper() == "D")))
                                claimValidated = false;
                        }
                    }
                }
                else
                {
                    // No treatments means no call and a false result.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // The mapped code feeds SetClaimResponseIfNull_V4 in the finally block.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs on every exit, including early returns and caught exceptions.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V4(totSelectedAmount, errorResponseCode);
                }

                SetButtonsAndText();
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        /// <summary>
        /// Variant 7 mirrors ValidateRequest_V8. It calls _uiTVR2008Dental.ValidateRequest_V7,
        /// keeps a TandenV7.ValidateClaimResponse5Type in claimResponse5Type_V7, writes the Opus
        /// estimate into both the claim and the response, and uses IsClaimFullyApproved.
        /// </summary>
        private Boolean ValidateRequest_V7(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared so an earlier response is not reused when this call fails or returns another
            // type.
            claimResponse5Type_V7 = null;
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            // Outside the try so the finally block can pass totSelectedAmount. Both stay 0 outside
            // New mode.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;

            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount = 0;
                int untreatedTeethCount = 0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate = DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // Correction mode refreshes only the total, so the estimate stays 0.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                // The estimate and totSelectedAmount are computed before ClaimAmount and
                // LastTreatmentDate are refreshed.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat från fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // Both boxes are parsed when either is enabled. Non-numeric text throws a
                    // FormatException outside the OpusException handler.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // Only these four modes send the picker date.
                if (_claimMode == FKClaimMode.Plan ||
                    _claimMode == FKClaimMode.PlanSend ||
                    _claimMode == FKClaimMode.Correction ||
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }

                // Runs before the FK figures and service inputs are gathered.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgif
                atbUsageCount = GetATBUsageCount();
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // The teeth counts are already ints, and the form and claim mode go along with
                    // the dataset.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V7(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // Exact type match; any other type leaves claimResponse5Type_V7 null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type))
                    {
                        claimResponse5Type_V7 = (OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        // Called again in the finally block for New mode.
                        SetClaimResponseIfNull_V7(totSelectedAmount, errorResponseCode);
                    }

                    // The estimate, which is 0 outside New mode, becomes the claim's result.
                    _claim.ClaimAmountResult = opusEstClaimAmount;

                    // The null check skips the write when the response had another type, as in
                    // variant 8.
                    if (claimResponse5Type_V7 != null)
                        claimResponse5Type_V7.claimamount = opusEstClaimAmount;

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                        claimValidated = IsClaimFullyApproved();
                }
                else
                {
                    // A claim without treatments is never sent and counts as not validated.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // The mapped code reaches SetClaimResponseIfNull_V7 in the finally block.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs on every exit, so the New-mode response and the form are always refreshed.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V7(totSelectedAmount, errorResponseCode);
                }

                SetButtonsAndText();
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        /// <summary>
        /// Variant 5 takes ClaimAmountResult from a nonzero service amount, like variants 3 and 4,
        /// but checks approval through IsClaimFullyApproved. It calls
        /// _uiTVR2008Dental.ValidateRequest_V5 and keeps a TandenV5.ValidateClaimResponse4Type in
        /// claimResponse4Type_V5.
        /// </summary>
        private Boolean ValidateRequest_V5(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            // Cleared so an earlier response is not read after a failed or mistyped call.
            claimResponse4Type_V5 = null;
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            // Declared before the try for use in the finally block. Both stay 0 outside New mode.
            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;
            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount=0;
                int untreatedTeethCount=0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate= DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                // Correction mode recomputes only the total.
                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                // The estimate and totSelectedAmount come first, then the total and the last
                // treatment date.
                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // Either enabled box makes both parse. Non-numeric text throws a
                    // FormatException that the handler does not catch.
                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                // Plan and correction modes send the picker date.
                if (_claimMode == FKClaimMode.Plan || 
                    _claimMode == FKClaimMode.PlanSend || 
                    _claimMode == FKClaimMode.Correction || 
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }
                
                // Runs before the FK figures and service inputs are gathered.
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgif
                atbUsageCount = GetATBUsageCount();
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    // Passes the dataset, the gathered values, the mode and this form, and returns
                    // an Object.
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V5(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // Any other response type leaves claimResponse4Type_V5 null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type))
                    {
                        claimResponse4Type_V5 = (OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        if (claimResponse4Type_V5 != null)
                        {
                            decimal fkAmount = decimal.Parse(claimResponse4Type_V5.claimamount.ToString().Replace(".", ","));
                            decimal opusAmount = decimal.Parse(opusEstClaimAmount.ToString().Replace(".", ","));
                        }
                        // Called here for New mode and again in the finally block.
                        SetClaimResponseIfNull_V5(totSelectedAmount, errorResponseCode);
                    }

                    // A nonzero service amount replaces ClaimAmountResult, and 0 keeps the earlier
                    // value. This relies on claimResponse4Type_V5 having been set by the type
                    // match.
                    if (claimResponse4Type_V5.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse4Type_V5.claimamount;
                    }

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                        claimValidated = IsClaimFullyApproved();
                }
                else
                {
                    // No treatments means no call and a false result.
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                // The mapped code is what the finally block passes to SetClaimResponseIfNull_V5.
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs after every return and after a caught OpusException.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V5(totSelectedAmount, errorResponseCode);
                }
                
                SetButtonsAndText();
                // Fills the form last, after the buttons and texts are set.
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }
    }
}
