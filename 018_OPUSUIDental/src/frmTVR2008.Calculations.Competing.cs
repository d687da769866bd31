/*
 * Validates a dental reimbursement claim with the remote claim service and, for pre-assessments,
 * computes a local estimate of the reimbursement to compare against it. ValidateRequest_V2 drives
 * the work: it recalculates claim totals, estimates the amount, narrows the claim dataset to the
 * grid rows not marked yellow, and sends the claim for validation, keeping the typed response in
 * claimResponse2Type. The estimate spreads the STB and then the ATB amounts greedily over the
 * treatment rows, works out each row's patient price, and adds a compensation figure built from
 * the patient's accumulated high-cost history. The SetClaimResponseIfNull_* methods and
 * ResetATB_InForm handle a missing response or a service error by possibly clearing the ATB choice
 * and re-estimating. State is shared through _claim, the claimResponse fields, _validatedTested
 * and the form's controls, so the order of calls in ValidateRequest_V2 matters.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Original;
using Infragistics.Win.UltraWinGrid;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.DataAccess.BusinessLogic;
using OPUS.DataAccess.Dental;
using OPUS.Data.Main;



using OPUS.BusinessLogic.Extensions;
using OPUS.DataAccess.GlobalVariables;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.BusinessLogic.Helpers;


namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        /// <summary>
        /// Returns false if the 14-day check fails, if no treatments remain after filtering, if an
        /// OpusException is caught, or if a validated claim has any treatment whose
        /// ValidationResult is "D" in any letter case. Every return passes through the finally
        /// block, so buttons and form data are refreshed on each path. Exceptions other than
        /// OpusException still run the finally block and then propagate.
        /// </summary>
        private bool ValidateRequest_V2(bool showContinueMessage, bool showValidatedOkMsg)
        {
            // The value -1 means no error has been captured. ResetATB_InForm returns at once for
            // -1, so only a code set by the catch block can make it prompt the user.
            FKErrorResponseCode _errorCode = (FKErrorResponseCode)(-1);

            // The OPUS high-cost box and the FK high-cost box are cleared before any new
            // calculation, so a failed run does not leave old figures on screen.
            txtOpusHighCostAmount.Text = "";
            grpHighCostAmount.Visible = true;
            ttxtFKHighCostAmount.Text = "";
            decimal estimatedAmountWithoutATB = 0;
            decimal estimatedAmount = 0;

            try
            {
                bool isValidated = true;
                int ATBUsageCount = 0;
                decimal ATBAmount = 0;

                bool useEstimatedAmount = false;
                int teethCount = 0;
                int untreatedTeethCount = 0;
                bool highcostResetflag = false;
                bool statisticCheckCostPlanTreatmentDate = false;
                DateTime plannedTreatmentDate = new DateTime();

                string personalNo;
                int clinicNo;


                // Although this return is inside the try, the finally block still runs, so the
                // form is refreshed even when the 14-day check fails.
                if (!Check14DayRule())
                {
                    return false;
                }

                if (_claimMode == FKClaimMode.OverridePreAssessment)
                {
                    _claim.ClaimAmount = _claim.CalculateTotAmount();
                }



                // Pre-assessment is the only mode that computes the local estimate. The estimate
                // is stored as OpusClaimAmountResult before the total and last treatment date are
                // recalculated.
                if (_claimMode == FKClaimMode.PreAssessment)
                {
                    estimatedAmount = CalculateEstimatedAmount(ref estimatedAmountWithoutATB);
                    _claim.OpusClaimAmountResult = estimatedAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount();
                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    // When either tooth-count box is enabled, both are parsed. Both must then hold
                    // whole numbers, because Convert.ToInt32 throws FormatException on empty or
                    // non-numeric text, and that exception is not caught here.
                    if (txtTeethCount.Enabled || txtUntreatedTeethCount.Enabled)
                    {
                        useEstimatedAmount = true;
                        teethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }



                }
                else
                {
                    // In every other mode the high-cost box shows fixed text in place of an
                    // amount.
                    txtOpusHighCostAmount.Text = "används ej";
                }

                if (chkHighcostResetflag.Checked)
                {
                    highcostResetflag = true;
                }

                // These four modes send the planned treatment date from the date picker for the
                // cost-plan statistic check. All other modes send default(DateTime) with the flag
                // set to false.
                if (_claimMode == FKClaimMode.PrelimOneClaimOnly || _claimMode == FKClaimMode.PrelimSupplementaryClaim || _claimMode == FKClaimMode.OverridePrelimOneClaimOnly || _claimMode == FKClaimMode.OverridePreAssessment)
                {
                    statisticCheckCostPlanTreatmentDate = true;
                    plannedTreatmentDate = dtpPlannedTreatmentDate.Value;
                }



                // By default the personal number comes from the active customer with dashes
                // removed, and the clinic from the active business. int.Parse throws if ClinicNo
                // is not numeric.
                if (_claimMode == FKClaimMode.PreAssessment)
                {
                    personalNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo.Replace("-", "");
                    clinicNo = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);

                    // A claim that has already been saved has a CreatedDate later than MinValue.
                    // Its stored patient ID and clinic ID then take precedence, but only when they
                    // are non-empty and non-zero.
                    if (_claim.CreatedDate > DateTime.MinValue)
                    {
                        if (_claim.PatientID != "")
                        {
                            personalNo = _claim.PatientID;
                        }

                        if (_claim.ClinicID != 0)
                        {
                            clinicNo = _claim.ClinicID;
                        }
                    }

                    _opusGlb.DentalWebService.CountPreviousClaims_V2(clinicNo, personalNo, _claim.CreatedDate, true);
                }

                // This must run before the ATB values are read and before validation, because it
                // replaces _claim.dsTVR with a copy that holds only the rows not marked in the
                // grid.
                FilterSelectedRows_V2();
                ATBUsageCount = GetATBUsageCount();
                ATBAmount = GetATBAmount();




                // HasTreatments is tested after the filtering, so a claim whose rows were all
                // marked yellow counts as saved without validation.
                if (_claim.HasTreatments)
                {
                    //lade till en claimType här för att kunna skilja på vilka olika statistikkalkyleringar som ska göras (pre/overPreAsseasment/inga, preAss, prelimOneClaim, prelimSupp)
                    Object retur = _uiTVR2008Dental.ValidateRequest_V2(_claim.dsTVR, ATBUsageCount, ATBAmount, useEstimatedAmount, teethCount, untreatedTeethCount, 
                        highcostResetflag, statisticCheckCostPlanTreatmentDate, plannedTreatmentDate, _claimMode, this, showValidatedOkMsg);

                    // The response is kept only when its runtime type is exactly
                    // ValidateClaimResponse2Type. For any other object, claimResponse2Type keeps
                    // whatever value the field already held.
                    if(retur.GetType() == typeof(DataAccess.Dental.TandenV2.ValidateClaimResponse2Type))
                    {
                        claimResponse2Type = (DataAccess.Dental.TandenV2.ValidateClaimResponse2Type)retur;
                    }
                    

                    if (_claimMode == FKClaimMode.PreAssessment)
                    {
                        if (claimResponse2Type != null)
                        {
                            decimal opusAmount = decimal.Parse(claimResponse2Type.claimamount.ToString().Replace(".", ","));
                            decimal fkAmount = decimal.Parse(estimatedAmount.ToString().Replace(".", ","));
                        }

                        // At this point _errorCode is still -1, so ResetATB_InForm returns without
                        // prompting and the call only sets _validatedTested.
                        SetClaimResponseIfNull_V2(estimatedAmountWithoutATB, _errorCode);
                    }

                    // A zero claim amount in the response leaves the earlier ClaimAmountResult
                    // unchanged.
                    if (claimResponse2Type.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse2Type.claimamount;
                    }

                    if (isValidated &&
                        _claim.HasClaim && _claim.HasTreatments && _claim.Validated &&
                        _claim.Treatments.Any(t => t.ValidationResult != null && t.ValidationResult.ToUpper() == "D"))
                    {
                        // Require user intervention if any diagnoses are missing

                        isValidated = false;
                    }
                }
                else
                {
                    // The user has chosen to save without validating

                    isValidated = false;
                }

                return isValidated;
            }
            catch (OPUS.General.OpusException err)
            {
                // getError turns the exception into a response code. The finally block below
                // passes that code on, which can trigger the ATB question.
                _errorCode = getError(ref err);
                HandleError(err);

                return false;
            }
            finally
            {
                // In pre-assessment this runs on every exit path. After a caught OpusException it
                // is the point where the user may be asked whether to drop the ATB.
                if (_claimMode == FKClaimMode.PreAssessment)
                {
                    SetClaimResponseIfNull_V2(estimatedAmountWithoutATB, _errorCode);
                }

                SetButtonsAndText();

                fillFormData(_claim);
            }
        }


        /// <summary>
        /// Builds an empty dataset with the same schema and copies in the claim header row and
        /// every treatment row. It then deletes each row whose grid line has a yellow background,
        /// matched on SeClaimMessageTreatmentsID. For example, with three treatments and one yellow
        /// grid line, dsTVR ends up with two treatment rows.
        /// </summary>
        private void FilterSelectedRows_V2()
        {
            DataSet ds = _claim.dsTVR.Clone();

            // The parent SeClaimMessage-row must always be included
            ds.Tables["SeClaimMessage"].ImportRow(_claim.FirstClaimRow);

            foreach (DataRow dr in _claim.ClaimMessageTreatmentsTable.Rows)
            {
                ds.Tables["SeClaimMessageTreatments"].ImportRow(dr);
            }

            foreach (System.Windows.Forms.DataGridViewRow infragridRow in gridTVRRows.Rows)
            {
                if (infragridRow.DefaultCellStyle.BackColor == System.Drawing.Color.Yellow)
                {
                    // The filter is built by joining strings with the cell value. Only the first
                    // matching row is deleted.
                    DataRow[] dataRows = ds.Tables["SeClaimMessageTreatments"].
                        Select("SeClaimMessageTreatmentsID = " + infragridRow.Cells["SeClaimMessageTreatmentsID"].Value);

                    if (dataRows.Length > 0)
                    {
                        dataRows[0].Delete();
                    }
                }
            }

            // AcceptChanges removes the deleted rows for good and sets every remaining row's state
            // to Unchanged before the copy replaces _claim.dsTVR.
            ds.AcceptChanges();
            _claim.dsTVR = ds;
            _claim.SetAdded(true, true, false, false);
        }

        
        /// <summary>
        /// Despite the name, this never assigns a response. If none was received, it hands the
        /// error code to ResetATB_InForm. It always sets _validatedTested.
        /// </summary>
        private void SetClaimResponseIfNull_V2(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse2Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        /// <summary>
        /// Follows the same pattern as V2 but tests claimResponse3Type. Each variant up to V8
        /// differs only in the response field it checks.
        /// </summary>
        private void SetClaimResponseIfNull_V3(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse3Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V4(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse4Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V5(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // V5 and V6 test claimResponse4Type_V5 and claimResponse4Type_V6, which are separate
            // fields even though their type names match V4.
            if (claimResponse4Type_V5 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V6(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse4Type_V6 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V7(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse5Type_V7 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V8(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse6Type_V8 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }

            _validatedTested = true;
        }

        /// <summary>
        /// Acts only when ATB1, ATB2 or the STB box is checked. Error codes -1 (none captured) and
        /// 0 return without any change.
        /// </summary>
        private void ResetATB_InForm(ref decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (chkATB1.Checked || chkATB2.Checked || cbUseSTB.Checked)
            {
                if ((int)errorCode == -1)
                {
                    return;
                }
                else if (errorCode == 0)
                {
                    return;
                }

                // Code 327 clears the ATB without asking. For any other code the user is asked,
                // with the third button as default, and a Yes clears it. Only the two ATB boxes
                // are unchecked. The STB box keeps its state.
                if ((int)errorCode == 327 ||
                    UserMessage.ShowQuestion(this, "Det går just nu inte att kommunicera med försäkringskassan, det går därför inte att bekräfta att det finns något tandvårdsbidrag kvar att utnyttja.\n" +
                        "Om du väljer att spara denna ersättningsbegäran finns det ingen garanti för att patientens tandvårdsbidrag inte redan är utnyttjat. \n" +
                        "Vill du ta bort utnyttjandet av patientens tandvårdsbidrag? \n" +
                        "(Ja - Sparas utan att tandvårdsbidraget utnyttjas just nu, Nej - Sparas med tandvårdsbidrag)",
                        MessageBoxDefaultButton.Button3) == DialogResult.Yes)
                {
                    // _userPressed is false while the boxes are changed in code, so any logic that
                    // reads it sees these changes as not made by the user. It is restored
                    // afterwards.
                    _userPressed = false;
                    chkATB1.Checked = false;
                    chkATB2.Checked = false;
                    _userPressed = true;

                    _claim.ATBUsageCount = 0;
                    _claim.ATBAmount = 0;

                    // The return value is discarded. The call is made for its side effect of
                    // refreshing the high-cost and reference-price boxes after the ATB values have
                    // been zeroed.
                    CalculateEstimatedAmount(ref estimatedAmountWithoutATB);
                }
            }
        }

        /// <summary>
        /// A working record for one treatment. GetTreatmentRows fills the code, subsidy type and
        /// prices. AddSTB, AddATB and CalculatePatientPrice fill the remaining amounts, which start
        /// at zero.
        /// </summary>
        private class TreatmentRow
        {
            public string TreatmentCode;
            public int SubsidyType;
            public decimal Price;
            public decimal HCP;
            public decimal ReferencePrice;
            public decimal ATB;
            public decimal STB;
            public decimal STE;
            public decimal PatientPrice;
        }

        private List<TreatmentRow> GetTreatmentRows()
        {
            List<TreatmentRow> treatmentRows = new List<TreatmentRow>();

            // The order is subsidy type ascending, then price descending, then reference price
            // ascending. STB and ATB are handed out from the top of this list, so it decides which
            // rows absorb them first.
            foreach (var row in _claim.Treatments.OrderBy(a => a.SubsidyType).ThenByDescending(a => a.Price).ThenBy(a => a.ReferencePrice))
            {
                TreatmentRow tr = new TreatmentRow() { TreatmentCode = row.TreatmentCode, SubsidyType = row.SubsidyType, Price = row.Price, ReferencePrice = row.ReferencePrice };

                treatmentRows.Add(tr);
            }

            return treatmentRows;
        }


        private void AddSTB(ref List<TreatmentRow> treatmentRows, decimal stbAmount)
        {
            // Eligibility is tested with string Contains against the code list, so a treatment
            // code is accepted when it appears anywhere in that string.
            string validTreatmentCodes = GetValidSTBTreatmentCodes();

            foreach (TreatmentRow tr in treatmentRows)
            {
                // Each eligible row takes the smaller of its price and the STB still left.
                // Example: with 1500 to share and eligible prices 1000 and 800, the first row gets
                // 1000 and the second gets 500. Rows after that get 0.
                if (validTreatmentCodes.Contains(tr.TreatmentCode))
                {
                    if (stbAmount > 0)
                    {
                        decimal taxa = Convert.ToDecimal(tr.Price);
                        decimal tempStbAmount = stbAmount;

                        // When the price equals the remaining amount, the else branch gives the
                        // row the whole remainder and sets it to zero.
                        if (taxa < stbAmount)
                        {
                            tempStbAmount = taxa;


                            stbAmount -= taxa;
                        }
                        else
                        {
                            stbAmount = 0;
                        }

                        tr.STB = tempStbAmount;
                    }
                }
            }
        }

        private void AddATB(ref List<TreatmentRow> treatmentRows, decimal atbAmount)
        {

            foreach (TreatmentRow tr in treatmentRows)
            {
                if (atbAmount > 0)
                {
                    // A row can take only the part of its price that STB has not covered. Every
                    // row is eligible. Example: 700 ATB over prices 1000 (with STB 1000) and 500
                    // gives 0 to the first row and 500 to the second, leaving 200 unassigned.
                    decimal taxa = Convert.ToDecimal(tr.Price) - Convert.ToDecimal(tr.STB);
                    decimal tempAtbAmount = atbAmount;

                    if (taxa < tempAtbAmount)
                    {
                        tempAtbAmount = taxa;


                        atbAmount -= taxa;
                    }
                    else
                    {
                        atbAmount = 0;
                    }

                    tr.ATB = tempAtbAmount;
                }
            }
            
        }

        private void CalculatePatientPrice(ref List<TreatmentRow> treatmentRows)
        {
            foreach (TreatmentRow tr in treatmentRows)
            {
                decimal refPrice = Convert.ToDecimal(tr.ReferencePrice);
                decimal atbValue = Convert.ToDecimal(tr.ATB);
                decimal stbValue = Convert.ToDecimal(tr.STB);
                decimal diff = refPrice - stbValue - atbValue;
                decimal steValue = 0;
                decimal taxa = Convert.ToDecimal(tr.Price);

                // For subsidy type 1, STE is 90% of what remains after STB and ATB, and HCP stays
                // 0. Example: price 1000 with ATB 200 gives STE 720 and a patient price of 80.
                if (tr.SubsidyType == 1)
                {
                    steValue = Convert.ToDecimal(taxa - stbValue - atbValue) * 0.9M;
                    tr.STE = steValue;
                }
                else if (diff > 0)
                { 
                    tr.HCP = diff;
                }

                tr.PatientPrice = taxa - atbValue - stbValue - steValue;
            }
        }

        private void UpdateGuiWithHighCostAndRefPrice(out decimal highCost)
        {
            
            // Loads the patient's journal records. The subsidy type 0 treatments, highest price
            // first, supply the record IDs walked by the calculations below.
            DataSet dsRecord = _opusGlb.DentalWebService.GetPatientRecordsTVR2008ForHighCostCalculateAmount(_claim.PatientActor_ID, null);

            List<int> selectedFkHonorarIds = (from s in _claim.Treatments
                                              where s.SubsidyType == 0
                                              orderby s.Price descending, s.Price descending
                                              select s.Record_ID).ToList();

            // The accumulated high cost is shown with the "n" number format. It is 0 when the
            // reset box is checked.
            highCost = CalculateLocalHighCost(chkHighcostResetflag.Checked, dsRecord, _opusGlb.ActiveBusiness.BLID, selectedFkHonorarIds);

            txtOpusHighCostAmount.Text = highCost.ToString("n");

            decimal refPrice = 0;
            decimal totalRefPriceInClaim = 0;
            decimal calculatedRemib = 0;

            // GetATBAmount and GetSTBAmount are passed by ref, so CalculateTotalHighCostAmount can
            // reduce these local copies. Only the reference-price total it builds is displayed.
            decimal atb = GetATBAmount();
            decimal stb = GetSTBAmount();

            // Beräkning av väntapågodkännandedel2 per post som sedan summeras upp
            calculatedRemib = CalculateTotalHighCostAmount(ref refPrice, ref totalRefPriceInClaim, dsRecord, selectedFkHonorarIds,
                chkHighcostResetflag.Checked, ref atb, ref stb, highCost);
            txtRefPriceInClaim.Text = totalRefPriceInClaim.ToString("n");

        }


        // Beräknar den uppskattade ersättningen
        private decimal CalculateEstimatedAmount(ref decimal estimatedWithOutATBAmount)
        {
            // Refreshes the high-cost boxes first and reuses the high cost for the final
            // compensation. It then spreads STB, then ATB, and prices the rows. The result adds
            // the full entered STB and ATB amounts, including any part left unassigned, to the
            // type 1 STE sum and the service's compensation for the HCP sum.
            decimal highCost = 0;
            UpdateGuiWithHighCostAndRefPrice(out highCost);

            List<TreatmentRow> treatmentRows = GetTreatmentRows();

            //STB
            decimal stbAmount = GetSTBAmount();

            // Fördelning av beloppet i STB-fältet i taxepositioner från topp.
            // Endast taxepositioner med position enligt lista kan ta del av STB
            if (stbAmount > 0)
            {
                // STB is assigned before ATB because AddATB caps each row at its price minus the
                // STB already given.
                AddSTB(ref treatmentRows, stbAmount);
            }
            
            decimal atbAmount = GetATBAmount();

            if (atbAmount > 0)
            {
                AddATB(ref treatmentRows, atbAmount);
            }

            CalculatePatientPrice(ref treatmentRows);

            // Summera, historiskt är alla typer förutom TYP1 exkluderade
            decimal totalSteSum = treatmentRows.Where(s => s.SubsidyType == 1).Sum(p => p.STE);

            // Summerar höghkostnadsskyddet 
            decimal hcpSum = treatmentRows.Sum(a => a.HCP);


            // The service works in double. The amounts are converted to double for the call and
            // back to decimal afterwards.
            decimal useOfCareValue = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCost, (double)hcpSum));

            return stbAmount + atbAmount + totalSteSum + useOfCareValue;

        }

        /// <summary>
        /// Returns 0 when the reset flag is set. Otherwise it adds the subsidy type 1 record IDs to
        /// a copy of the given list, so the caller's list is not changed, and lets SeClaimHelper
        /// sum the high cost over the Journal table for the given business.
        /// </summary>
        private decimal CalculateLocalHighCost(bool resetHighCost, DataSet dsRecord, int blid, List<int> ebRows)
        {
            if (resetHighCost)
            {
                return 0;
            }

            // Join med båda listor
            List<int> results = new List<int>(ebRows);
            results.AddRange(from s in _claim.Treatments
                             where s.SubsidyType == 1
                             select s.Record_ID);

            return SeClaimHelper.CalculateAccumulatedHighCost(dsRecord.Tables["Journal"], blid, results);

        }

        /// <summary>
        /// For each record ID in order, finds the matching journal row and adds the service
        /// compensation for that row. The high-cost base then grows by the row's reference price
        /// (FKHon2). Example: a start of 2000 and reference prices 1000 and 500 give bases of 2000
        /// and 3000.
        /// </summary>
        private decimal CalculateTotalHighCostAmount(ref decimal highCostTotal, ref decimal _totalRefPriceInClaim, DataSet dsRecord, List<int> reimbursmentRows,
            bool resetHighCost, ref decimal atb, ref decimal stb, decimal highCost)
        {
            decimal calculatedRemib=0;
            
            decimal tempVal2;
            
            highCostTotal = highCost;
            
            foreach (int i in reimbursmentRows)
            {
                foreach (DataRow dr in dsRecord.Tables["Journal"].Rows)
                {
                    if(i == (int)dr["ID"])
                    {
                        decimal refPrice = (decimal)dr.NotDBNull<double>("FKHon2");

                        // Without a reset, the compensation uses the claimed fee (Hon) instead of
                        // the reference price only when the remaining STB or ATB exceeds the
                        // reference price and the fee does too. The remaining amount is then
                        // reduced by the fee and can go below zero.
                        if (!resetHighCost)
                        {
                            if (GetValidSTBTreatmentCodes().Contains(dr["TakstID"].ToString()))
                            {
                                decimal stbPrice = (decimal)dr.NotDBNull<double>("Hon");
                                
                                if (stb > refPrice && stbPrice > refPrice)
                                {
                                    tempVal2 = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)stbPrice));
                                }
                                else
                                {
                                    tempVal2 = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)refPrice));

                                }
                                stb = stb - stbPrice;
                            }
                            else
                            {

                                decimal priceInClaim = (decimal)dr.NotDBNull<double>("Hon");

                                if (atb > refPrice && priceInClaim > refPrice)
                                {
                                    tempVal2 = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)priceInClaim));
                                }
                                else
                                {
                                    tempVal2 = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)refPrice));

                                }

                                atb = atb - priceInClaim;
                            }

                            // The reference-price total for the claim grows only on the path
                            // without a reset. With a reset it stays at its starting value.
                            _totalRefPriceInClaim = _totalRefPriceInClaim + refPrice;
                        } else { tempVal2 = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)refPrice)); }

                        // The base is raised after the compensation for the row has been computed,
                        // so each row is priced on the high cost of the rows before it.
                        highCostTotal = highCostTotal + refPrice;
                        calculatedRemib = calculatedRemib + tempVal2;
                        
                    }
                    
                }

            }

            return calculatedRemib;
        }

        private string GetValidSTBTreatmentCodes()
        {
            // A new helper is created on every call. CalculateTotalHighCostAmount calls this once
            // for each matched journal row.
            var sc = new SeClaimHelper();
            return sc.GetValidSTBTreatmentCodesString();
        }



        #region Get response from FK

        /// <summary>
        /// Builds a stand-alone pre-assessment response with a new GUID request ID, the active
        /// business's organisation number and the given claim amount. Each call yields a distinct
        /// request ID.
        /// </summary>
        private DataAccess.Dental.TandenV2.ValidateClaimResponse2Type GetEmptyResponseType_V2(decimal amount)
        {
            DataAccess.Dental.TandenV2.ValidateClaimResponse2Type ret = new DataAccess.Dental.TandenV2.ValidateClaimResponse2Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        /// <summary>
        /// Fills the same four fields as V2, but for the V3 service response type.
        /// </summary>
        private DataAccess.Dental.TandenV3.ValidateClaimResponse3Type GetEmptyResponseType_V3(decimal amount)
        {
            DataAccess.Dental.TandenV3.ValidateClaimResponse3Type ret = new DataAccess.Dental.TandenV3.ValidateClaimResponse3Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        private DataAccess.Dental.TandenV4.ValidateClaimResponse4Type GetEmptyResponseType_V4(decimal amount)
        {
            DataAccess.Dental.TandenV4.ValidateClaimResponse4Type ret = new DataAccess.Dental.TandenV4.ValidateClaimResponse4Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }


        /// <summary>
        /// The V5 and V6 builders both produce a type named ValidateClaimResponse4Type. These are
        /// distinct types in separate namespaces, so they cannot be used in place of one another.
        /// </summary>
        private DataAccess.Dental.TandenV5.ValidateClaimResponse4Type GetEmptyResponseType_V5(decimal amount)
        {
            DataAccess.Dental.TandenV5.ValidateClaimResponse4Type ret = new DataAccess.Dental.TandenV5.ValidateClaimResponse4Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        private DataAccess.Dental.TandenV6.ValidateClaimResponse4Type GetEmptyResponseType_V6(decimal amount)
        {
            DataAccess.Dental.TandenV6.ValidateClaimResponse4Type ret = new DataAccess.Dental.TandenV6.ValidateClaimResponse4Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        private DataAccess.Dental.TandenV7.ValidateClaimResponse5Type GetEmptyResponseType_V7(decimal amount)
        {
            DataAccess.Dental.TandenV7.ValidateClaimResponse5Type ret = new DataAccess.Dental.TandenV7.ValidateClaimResponse5Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        /// <summary>
        /// The V8 builder produces ValidateClaimResponse6Type and sets the same four fields as the
        /// other builders.
        /// </summary>
        private DataAccess.Dental.TandenV8.ValidateClaimResponse6Type GetEmptyResponseType_V8(decimal amount)
        {
            DataAccess.Dental.TandenV8.ValidateClaimResponse6Type ret = new DataAccess.Dental.TandenV8.ValidateClaimResponse6Type();

            ret.requestid = Guid.NewGuid().ToString();

            ret.preassessmentflag = true;
            ret.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            ret.claimamount = amount;

            return ret;
        }

        #endregion Get empty response-data from FK



    }
}
