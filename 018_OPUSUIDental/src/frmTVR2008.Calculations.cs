/*
 * Computes a locally estimated reimbursement for a dental claim and runs the V2 validation of that
 * claim from the form. CalculateEstimatedAmount first refreshes the high-cost and reference-price
 * fields through UpdateGuiWithHighCostAndRefPrice. It then copies _claim.Treatments into an
 * ordered list of TreatmentRow objects and spreads the STB amount, then the ATB amount, over those
 * rows. Per-row STE, HCP and patient price are derived next, and the rows are summed together with
 * a compensation figure from _objService. ValidateRequest_V2 uses that estimate in PA mode, drops
 * the grid rows marked yellow from the claim dataset, calls the validation service and keeps its
 * response in claimResponse2Type. The GetEmptyResponseType_Vn and SetClaimResponseIfNull_Vn
 * methods repeat one pattern for each response version.
 */
namespace OPUS.UI.Dental
{

using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Helpers;

    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Replaces _claim.dsTVR with a new dataset that holds the first claim message row and
        /// every treatment row of the claim, except those whose grid row has a yellow background.
        /// </summary>
        private void FilterSelectedRows_V2()
        {
            // Clone copies only the tables and constraints, so each wanted row has to be brought
            // in with ImportRow, which keeps its values and row state.
            DataSet selRowsDS = _claim.dsTVR.Clone();
            // Select the Claim message row
            selRowsDS.Tables["SeClaimMessage"].ImportRow(_claim.FirstClaimRow);

            // Select all TreatmentRow associated with the Claim
            foreach (DataRow selectedTreatmentRow in _claim.ClaimMessageTreatmentsTable.Rows)
            {
                // Every treatment row is imported first; the yellow rows are removed afterwards by
                // matching their IDs against this copy.
                selRowsDS.Tables["SeClaimMessageTreatments"].ImportRow(selectedTreatmentRow);
            }

            // A yellow background is the marker for a row to leave out; other colours keep the
            // row.
            foreach (DataGridViewRow selectedRow in this.gridTVRRows.Rows)
            {
                if (selectedRow.DefaultCellStyle.BackColor == Color.Yellow)
                {
                    // The grid cell value is appended to the filter text as it stands; only the
                    // first matching row is deleted, so the IDs are expected to be unique in the
                    // table.
                    DataRow[] rows = selRowsDS.Tables["SeClaimMessageTreatments"].Select("SeClaimMessageTreatmentsID = " + selectedRow.Cells["SeClaimMessageTreatmentsID"].Value);
                    if (rows.Length > 0)
                        rows[0].Delete();
                }
            }
            // AcceptChanges takes rows marked Deleted out of the tables and resets the state of
            // every remaining row to Unchanged.
            selRowsDS.AcceptChanges();
            // The filtered copy becomes the claim's dataset, so any later call starts from the
            // already reduced rows.
            _claim.dsTVR = selRowsDS;
            // This call comes after AcceptChanges, which has just set every row back to Unchanged.
            _claim.SetAdded(true, true, false, false);
        }



        /// <summary>
        /// Builds a new list that is separate from _claim.Treatments, so the STB, ATB and price
        /// steps can write amounts without touching the claim itself. The sort order decides which
        /// rows receive STB and ATB first: subsidy type ascending, then price descending, then
        /// reference price ascending. For example, two type-0 rows priced 1200 and 800 are placed
        /// as 1200 first.
        /// </summary>
        private List<TreatmentRow> GetTreatmentRows()
        {
            List<TreatmentRow> treatmentRows = new List<TreatmentRow>();
            foreach (var item in _claim.Treatments.OrderBy(a => a.SubsidyType).ThenByDescending(a => a.Price).ThenBy(a => a.ReferencePrice)) // Ordered by Subsudytype BUT STB uses valid types
            {
                // Only these four values are copied; the remaining amounts are filled in by
                // AddSTB, AddATB and CalculatePatientPrice.
                TreatmentRow treatmentRow = new TreatmentRow() { TreatmentCode = item.TreatmentCode, SubsidyType = item.SubsidyType, Price = item.Price, ReferencePrice = item.ReferencePrice };
                treatmentRows.Add(treatmentRow);
            }
            return treatmentRows;
        }
        /// <summary>
        /// Gives STB to the rows in list order, skipping rows whose treatment code is not found in
        /// the valid STB code string. Each eligible row takes as much of the remaining amount as
        /// its price allows. Example: with 1000 to place and eligible rows priced 600 and 700, the
        /// first row gets 600, leaving 400, and the second gets 400, leaving 0. Rows after that get
        /// nothing.
        /// </summary>
        private void AddSTB(ref List<TreatmentRow> treatmentRows, decimal stbAmount)
        {
            string validSTBTreatmentCodes = GetValidSTBTreatmentCodes();
            foreach (var treatmentRow in treatmentRows)
            {
                //STB       
                if ((validSTBTreatmentCodes).Contains(treatmentRow.TreatmentCode) && stbAmount > 0)
                {
                    decimal itemPrice = Convert.ToDecimal(treatmentRow.Price);

                    decimal stbtoUse = stbAmount;
                    // When the price is lower, the row takes its whole price and the rest carries
                    // forward. When the price equals or exceeds the remainder, the row takes all
                    // of it and nothing is left.
                    if (itemPrice < stbAmount)
                    {
                        stbtoUse = itemPrice;
                        stbAmount = stbAmount - itemPrice;
                    }
                    else
                        stbAmount = 0;

                    treatmentRow.STB = stbtoUse;
                }
            }
        }
        /// <summary>
        /// Spreads ATB over every row in list order, whatever the treatment code, and only into the
        /// part of each price not already covered by STB. For that reason AddSTB must run first.
        /// Example: with 500 to place, a row priced 600 with STB 600 has 0 room, so it gets 0 and
        /// 500 remains. A next row priced 800 with no STB then gets the full 500.
        /// </summary>
        private void AddATB(ref List<TreatmentRow> treatmentRows, decimal atbAmount)
        {
            foreach (var treatmentRow in treatmentRows)
            {
                //ATB
                if (atbAmount > 0)
                {
                    // The room for ATB is the price minus the STB already placed on the row. On a
                    // row with no room this gives 0, and that 0 is written as its ATB.
                    decimal itemPrice = Convert.ToDecimal(treatmentRow.Price) - Convert.ToDecimal(treatmentRow.STB);
                    decimal atbToUse = atbAmount;
                    if (itemPrice < atbToUse)
                    {
                        atbToUse = itemPrice;
                        atbAmount = atbAmount - itemPrice;
                    }
                    else
                        atbAmount = 0;

                    treatmentRow.ATB = atbToUse;
                }
            }
        }
        /// <summary>
        /// Derives STE, HCP and patient price for each row. Subsidy type 1 rows get STE = (price −
        /// STB − ATB) × 0.9 and no HCP. Any other row gets HCP = reference price − STB − ATB, but
        /// only when that value is positive. Example, type 1: price 1000, ATB 200 gives STE 720 and
        /// patient price 80. Example, type 0: price 1000, reference 900, STB 300 gives HCP 600 and
        /// patient price 700.
        /// </summary>
        private void CalculatePatientPrice(ref List<TreatmentRow> treatmentRows)
        {
            foreach (var item in treatmentRows)
            {
                decimal itemRefPrice = Convert.ToDecimal(item.ReferencePrice);
                decimal itemAtb = Convert.ToDecimal(item.ATB);
                decimal itemStb = Convert.ToDecimal(item.STB);

                // HCP is measured against the reference price, not the charged price, so the part
                // of a price above the reference never counts toward HCP.
                decimal itemHcp = (itemRefPrice - itemStb) - itemAtb;

                decimal itemSte = 0;

                decimal itemPrice = Convert.ToDecimal(item.Price);

                // Type 1 rows never receive HCP, even when itemHcp is positive.
                if (item.SubsidyType == 1)
                {
                    // Calculate SBE Klass 1
                    // (Tojad prislista - stöd klass 1 åtgärd - STB/ATB) * 0,9

                    itemSte = Convert.ToDecimal(itemPrice - itemStb - itemAtb) * (decimal)0.9;
                    item.STE = itemSte;
                }
                else if (itemHcp > 0)
                {
                    // When itemHcp is zero or negative, the row's HCP is left as it was.
                    item.HCP = itemHcp;
                }

                // For rows other than type 1, itemSte is still 0, so the patient price is just the
                // price minus ATB and STB.
                item.PatientPrice = itemPrice - itemAtb - itemStb - itemSte;

            }
        }

        /// <summary>
        /// Returns 0 when the reset flag is set. Otherwise it joins the given record IDs with the
        /// Record_IDs of all subsidy type 1 treatments. SeClaimHelper then works out the
        /// accumulated high cost from the Journal table for the given BLID.
        /// </summary>
        private decimal CalculateLocalHighCost(bool resetHighCost, DataSet dsRecord, int blid, List<int> ebRows)
        {
            if (resetHighCost)
                return 0;

            // Add already claimed reimbursments from Records and STB to list
            List<int> allClaimedEbIds = new List<int>(ebRows);
            allClaimedEbIds.AddRange(_claim.Treatments.Where(s => s.SubsidyType == 1).Select(t => t.Record_ID));

            return SeClaimHelper.CalculateAccumulatedHighCost(dsRecord.Tables["Journal"], blid, allClaimedEbIds);
        }
        private string GetValidSTBTreatmentCodes()
        {
            // A new helper is created on every call; CalculateTotalHighCostAmount calls this once
            // for each matching journal row.
            SeClaimHelper helper = new SeClaimHelper();
            return helper.GetValidSTBTreatmentCodesString();
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontrol
        private OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type GetEmptyResponseType_V2(decimal amount)
        {
            // Each call makes a new GUID request ID and flags the response as a preassessment. It
            // also copies the active business's organisation number and stores the given amount.
            // Any other fields stay at their default values.
            OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type cr = new OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontrol
        private OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type GetEmptyResponseType_V3(decimal amount)
        {
            // Same construction as the V2 method, using the TandenV3 response type.
            OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type cr = new OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontroll
        private OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type GetEmptyResponseType_V4(decimal amount)
        {
            // Same construction as the V2 method, using the TandenV4 response type.
            OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type cr = new OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontroll
        private OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type GetEmptyResponseType_V5(decimal amount)
        {
            // Same construction as the V2 method; in the TandenV5 namespace the type is named
            // ValidateClaimResponse4Type.
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type cr = new OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontroll
        private OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type GetEmptyResponseType_V6(decimal amount)
        {
            // Same construction as the V2 method, using the TandenV6 namespace's
            // ValidateClaimResponse4Type.
            OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type cr = new OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontroll
        private OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type GetEmptyResponseType_V7(decimal amount)
        {
            // Same construction as the V2 method, using the TandenV7 namespace's
            // ValidateClaimResponse5Type.
            OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type cr = new OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontroll
        private OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type GetEmptyResponseType_V8(decimal amount)
        {
            // Same construction as the V2 method, using the TandenV8 namespace's
            // ValidateClaimResponse6Type.
            OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type cr = new OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }

        /// <summary>
        /// Walks the reimbursement record IDs and, for each Journal row with the same ID, adds the
        /// compensation that GetDentalCompensationSumTVR2008 gives for the running high-cost total.
        /// highCostTotal starts at highCost and grows by each row's reference price only after that
        /// row is priced, so each row sees the total of the rows before it. Example: starting at
        /// 3000 with reference prices 1000 and 2000, the first row is priced at 3000, the second at
        /// 4000, and the total ends at 6000.
        /// </summary>
        private decimal CalculateTotalHighCostAmount(ref decimal highCostTotal, ref decimal _totalRefPriceInClaim, DataSet dsRecord, List<int> reimbursmentRows, bool resetHighCost, ref decimal atb, ref decimal stb, decimal highCost)
        {
            decimal ersattningHCPremains;
            decimal totalEstimamedExpectedCompensation = 0;

            // Any value the caller passes in is overwritten; the accumulation always starts from
            // highCost.
            highCostTotal = highCost;

            foreach (int ersRow in reimbursmentRows)
            {
                // The whole Journal table is scanned for each ID, so an ID listed twice in
                // reimbursmentRows is counted twice.
                foreach (DataRow jourRow in dsRecord.Tables["Journal"].Rows)
                {
                    if (ersRow == (int)jourRow["ID"])
                    {
                        // FKHon2 is read as a double and converted to decimal; this reference
                        // price drives both the total and the default compensation.
                        decimal fkRefPrice = (decimal)jourRow.NotDBNull<double>("FKHon2");

                        // With the reset flag set, neither STB nor ATB is reduced and
                        // _totalRefPriceInClaim stays unchanged, so the reference price shown to
                        // the user remains 0.
                        if (!resetHighCost)
                        {
                            // STB
                            if (GetValidSTBTreatmentCodes().Contains(jourRow["TakstID"].ToString()))
                            {
                                decimal price = (decimal)jourRow.NotDBNull<double>("Hon");

                                // The charged price (Hon) is used only when both the remaining STB
                                // and the price exceed the reference price. Example: STB 1500,
                                // reference 800, price 1000 uses 1000, and STB drops to 500.
                                if (stb > fkRefPrice && price > fkRefPrice)
                                {
                                    ersattningHCPremains = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)price));
                                }
                                else
                                    ersattningHCPremains = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)fkRefPrice));

                                // The full price is subtracted, so stb can go negative. Because it
                                // is passed by ref, the caller's variable changes too.
                                stb = stb - price;
                            }
                            else // ATB
                            {
                                decimal price = (decimal)jourRow.NotDBNull<double>("Hon");

                                // Same rule as for STB, applied to the remaining ATB for rows
                                // whose code is not in the STB list.
                                if (atb > fkRefPrice && price > fkRefPrice)
                                {
                                    ersattningHCPremains = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)price));
                                    // goes here if atb-amount had left over to apply, 
                                    // in this case it is calculated using halfpay and freepay (see GetDentalCompensationSumTVR2008)
                                }
                                else
                                    ersattningHCPremains = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)fkRefPrice));

                                atb = atb - price;
                            }

                            // Only reached when the reset flag is off;
                            // UpdateGuiWithHighCostAndRefPrice shows this sum as the claim's
                            // reference price.
                            _totalRefPriceInClaim += fkRefPrice;

                        }
                        else
                        {
                            ersattningHCPremains = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCostTotal, (double)fkRefPrice));
                        }

                        // The row's own reference price is added after its compensation is
                        // computed, never before.
                        highCostTotal += fkRefPrice;
                        totalEstimamedExpectedCompensation += ersattningHCPremains;
                    }
                }
            }
            return totalEstimamedExpectedCompensation;
        }

        /// <summary>
        /// Returns STB + ATB + the STE of type 1 rows + the compensation for the summed HCP at the
        /// current high cost. Example: STB 0, ATB 500, STE 720 and a service result R for HCP 600
        /// give 1220 + R. The ref parameter is passed in and returned without being assigned here.
        /// </summary>
        private decimal CalculateEstimatedAmount(ref decimal estimatedWithOutATBAmount)
        {
            decimal highCost = 0; // will be set in UpdateGuiWithHighCostAndRefPrice

            // Fetch the high cost from FK and LOCAL calculation
            // Fix GUI with TOJ, RP and AP.
            UpdateGuiWithHighCostAndRefPrice(out highCost);

            // Works on a fresh copy of the treatments, so each call starts with no STB or ATB on
            // any row.
            List<TreatmentRow> treatmentRows = GetTreatmentRows();

            // STB
            decimal stbAmount = GetSTBAmount();
            if (stbAmount > 0)
                AddSTB(ref treatmentRows, stbAmount);

            // ATB
            // Vi lägger ATB med i tabellen då det blir enklare så ser att man inte överskrider HCP, som är Patientkostnad - RP - STE. 
            // Om man sätter den per rad kan ATB hamna på fel ställe i tabellen. T.ex. den delen av ATB som inte används ska inte läggas på den första raden
            decimal atbAmount = GetATBAmount();
            if (atbAmount > 0)
                AddATB(ref treatmentRows, atbAmount);

            // Must follow both spreads, because STE, HCP and patient price subtract the STB and
            // ATB placed on each row.
            CalculatePatientPrice(ref treatmentRows);

            decimal ste = treatmentRows.Where(s => s.SubsidyType == 1).Sum(p => p.STE);
            decimal hcp = treatmentRows.Sum(a => a.HCP);

            // The compensation is computed once for the summed HCP at the starting high cost, not
            // row by row.
            decimal estimatedExpectedAmount = Convert.ToDecimal(_objService.GetDentalCompensationSumTVR2008((double)highCost, (double)hcp));

            // The full STB and ATB amounts are added here, including any part that did not fit on
            // a row.
            decimal total = (stbAmount + atbAmount + ste + estimatedExpectedAmount); // total = Stödklass2 + ATB +  SBE Klass1 + Ertatning Patient(Reflektera High Cost & RP)
            return total;
        }

        /// <summary>
        /// Fetches the patient's records from the dental web service and collects the Record_IDs of
        /// subsidy type 0 treatments, highest price first. It then shows the locally computed high
        /// cost, which is 0 when the reset box is checked. Finally it runs
        /// CalculateTotalHighCostAmount only to get and show the total reference price; the
        /// compensation that method returns is not used here.
        /// </summary>
        private void UpdateGuiWithHighCostAndRefPrice(out decimal highCost)
        {
            DataSet dsRecord = _opusGlb.DentalWebService.GetPatientRecordsTVR2008ForHighCostCalculateAmount(_claim.PatientActor_ID);

            List<int> ebRows = _claim.Treatments.Where(s => s.SubsidyType == 0).OrderByDescending(a => a.Price).ThenByDescending(a => a.Price).Select(t => t.Record_ID).ToList();

            highCost = CalculateLocalHighCost(this.chkHighcostResetflag.Checked, dsRecord, _opusGlb.ActiveBusiness.BLID, ebRows);

            this.txtOpusHighCostAmount.Text = highCost.ToString("n");

            decimal totalEstimatedAmount = 0;
            decimal totalRefPriceInClaim = 0;

            // Local copies are passed, because CalculateTotalHighCostAmount reduces them by ref;
            // the claim's own ATB and STB values are not changed.
            decimal atbToUse = GetATBAmount();
            decimal stbToUse = GetSTBAmount();
            CalculateTotalHighCostAmount(ref totalEstimatedAmount, ref totalRefPriceInClaim, dsRecord, ebRows, chkHighcostResetflag.Checked, ref atbToUse, ref stbToUse, highCost);
            this.txtRefPriceInClaim.Text = totalRefPriceInClaim.ToString("n");
        }

        /// <summary>
        /// In the case of connection error to FK, we need to let the user decide if the ATB and STB should not be used
        /// This depending on if the user have clicked Save with or without Validate
        /// </summary>
        /// <param name="estimatedAmountWithoutATB"></param>
        /// <param name="errorCode"></param>
        private void ResetATB_InForm(ref decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Does nothing unless an ATB or STB box is checked. Undefined and None return at once.
            // No_ATB clears ATB without asking; any other code asks the user, and a Yes answer
            // clears it.
            if (chkATB1.Checked || chkATB2.Checked || cbUseSTB.Checked)
            {
                if (errorCode == FKErrorResponseCode.Undefined || errorCode == FKErrorResponseCode.None)
                    return;
                
                //327 - Tandvårdsbidrag går ej att använda
                else if (errorCode == FKErrorResponseCode.No_ATB || OPUS.UI.General.UserMessage.ShowQuestion(this,
                        "Det går just nu inte att kommunicera med försäkringskassan, det går därför inte att bekräfta att det finns något tandvårdsbidrag kvar att utnyttja.\nOm du väljer att spara denna ersättningsbegäran finns det ingen garanti för att patientens tandvårdsbidrag inte redan är utnyttjat. \nVill du ta bort utnyttjandet av patientens tandvårdsbidrag? \n(Ja - Sparas utan att tandvårdsbidraget utnyttjas just nu, Nej - Sparas med tandvårdsbidrag)",
                        System.Windows.Forms.MessageBoxDefaultButton.Button3) == DialogResult.Yes)
                {
                    // _userPressed is false while the two ATB boxes are cleared and true again
                    // afterwards, so a CheckedChanged handler that reads it can tell the change
                    // came from code. cbUseSTB is left checked.
                    _userPressed = false;
                    chkATB1.Checked = false;
                    chkATB2.Checked = false;
                    _userPressed = true;
                    // Zeroing the claim's ATB usage and amount makes the recalculation below place
                    // no ATB.
                    _claim.ATBUsageCount = 0;
                    _claim.ATBAmount = 0;

                    // Recomputes the estimate and refreshes the high-cost fields; the returned
                    // total is discarded.
                    CalculateEstimatedAmount(ref estimatedAmountWithoutATB);
                }
                else if (errorCode == FKErrorResponseCode.Undefined && OPUS.UI.General.UserMessage.ShowQuestion(this,
                        "Du har valt att spara utan att validera, det går därför inte att bekräfta att det finns något tandvårdsbidrag kvar att utnyttja.\nOm du väljer att spara denna ersättningsbegäran finns det ingen garanti för att patientens tandvårdsbidrag inte redan är utnyttjat. \nVill du ta bort utnyttjandet av patientens tandvårdsbidrag? \n(Ja - Sparas utan att tandvårdsbidraget utnyttjas just nu, Nej - Sparas med tandvårdsbidrag)",
                        System.Windows.Forms.MessageBoxDefaultButton.Button3) == DialogResult.Yes)
                {
                    _userPressed = false;
                    chkATB1.Checked = false;
                    chkATB2.Checked = false;
                    _userPressed = true;
                    _claim.ATBUsageCount = 0;
                    _claim.ATBAmount = 0;

                    CalculateEstimatedAmount(ref estimatedAmountWithoutATB);
                }
            }
        }

        /// <summary>
        /// Offers the ATB reset only when no V6 response is held, and always marks validation as
        /// tested.
        /// </summary>
        private void SetClaimResponseIfNull_V6(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            if (claimResponse4Type_V6 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V5(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse4Type_V5.
            if (claimResponse4Type_V5 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V4(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse4Type.
            if (claimResponse4Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V3(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse3Type.
            if (claimResponse3Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V2(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse2Type.
            if (claimResponse2Type == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V8(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse6Type_V8.
            if (claimResponse6Type_V8 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        private void SetClaimResponseIfNull_V7(decimal estimatedAmountWithoutATB, FKErrorResponseCode errorCode)
        {
            // Same as the V6 method, checking claimResponse5Type_V7.
            if (claimResponse5Type_V7 == null)
            {
                ResetATB_InForm(ref estimatedAmountWithoutATB, errorCode);
            }
            _validatedTested = true;
        }

        /// <summary>
        /// Returns true only when the claim has treatments, the service returns a response, and no
        /// validated treatment has the result "D". The finally block runs on every exit, including
        /// the early returns, so buttons and form data are always refreshed.
        /// </summary>
        private Boolean ValidateRequest_V2(bool showContinueMessage, bool showValidatedOkMsg)
        {

            // Stays Undefined unless an OpusException is caught; the finally block hands it to
            // SetClaimResponseIfNull_V2.
            FKErrorResponseCode errorCode = FKErrorResponseCode.Undefined;
            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;
            this.ttxtFKHighCostAmount.Text = "";

            decimal estimatedClaimAmount = 0;
            decimal estimatedAmountWithoutATB = 0;

            try
            {
                Boolean contin = true;
                int _ATBUsesCount = 0;
                decimal SelfDeductableAmount = 0;

                bool withGiventTeethCount = false;
                int teethCount = 0;
                int untreatedTeethCount = 0;

                bool resetAccHighCost = false;
                bool usePlannedTreatmentdate = false;
                DateTime resetAccHighCostDate = DateTime.Now;

                // This return is inside the try block, so the finally block still runs.
                if (!Check14DayRule())
                    return false;

                if (_claimMode == FKClaimMode.AP)
                {
                    _claim.ClaimAmount = _claim.CalculateTotAmount();
                }

                if (_claimMode == FKClaimMode.PA) // Estimation
                {
                    // In PA mode the local estimate is stored on the claim before the service is
                    // called.
                    estimatedClaimAmount = CalculateEstimatedAmount(ref estimatedAmountWithoutATB);
                    _claim.OpusClaimAmountResult = estimatedClaimAmount;
                    _claim.ClaimAmount = _claim.CalculateTotAmount();
                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    if (txtTeethCount.Enabled || txtUntreatedTeethCount.Enabled)
                    {
                        withGiventTeethCount = true;
                        // Convert.ToInt32 throws FormatException on non-numeric text; that
                        // exception is not caught here, but the finally block still runs.
                        teethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }
                else
                    this.txtOpusHighCostAmount.Text = "används ej";

                if (this.chkHighcostResetflag.Checked)
                    resetAccHighCost = true;

                // Only these modes pass the planned treatment date as the reset date; all others
                // pass the current time.
                if (_claimMode == FKClaimMode.DA || _claimMode == FKClaimMode.AP || _claimMode == FKClaimMode.EU || _claimMode == FKClaimMode.TP)      // DA=Resetrapport, AP=Återbetalningsbegäran, EU=Slututredningsrapport, TP=Tilläggsrapport
                {
                    usePlannedTreatmentdate = true;
                    resetAccHighCostDate = this.dtpPlannedTreatmentDate.Value;
                }

                if (_claimMode == FKClaimMode.PA)      // First sent preassessment only
                {
                    // Hyphens are removed from the personal number. int.Parse throws if the clinic
                    // number is not numeric.
                    string clipersno = _opusGlb.ActiveCustomer.DisplayedPersonalNo.Replace("-", "");
                    int cliorgno = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
                    // For a claim that already has a creation date, its stored patient ID and
                    // clinic ID replace the values from the active customer and business.
                    if (_claim.CreatedDate > DateTime.MinValue)
                    {
                        if (_claim.PatientID != "")
                            clipersno = _claim.PatientID;

                        if (_claim.ClinicID != 0)
                            cliorgno = _claim.ClinicID;
                    }
                    // The call's return value is not used here.
                    _opusGlb.DentalWebService.CountPreviousClaims_V2(cliorgno, clipersno, _claim.CreatedDate, true);
                }

                // Filtering runs before validation, so the dataset sent to the service has no
                // yellow rows.
                FilterSelectedRows_V2();

                // With no check date stored, the FK high-cost field shows "Okänt" and the label
                // keeps its text.
                if (_ph.FkPatientData.LastCheckedDate == null)
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                else
                {
                    // The label shows the check date in yyMMdd HH:mm format.
                    lblFKHighCostAmount.Text = string.Format("{0} ({1})", "FK", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                _ATBUsesCount = GetATBUsageCount();
                SelfDeductableAmount = GetATBAmount();

                if (_claim.HasTreatments)
                {
                    // The dataset is the one just filtered; the form itself is passed as the last
                    // argument but one.
                    object dResponse = _uiTVR2008Dental.ValidateRequest_V2(_claim.dsTVR, _ATBUsesCount, SelfDeductableAmount, withGiventTeethCount,
                        teethCount, untreatedTeethCount, resetAccHighCost, usePlannedTreatmentdate, resetAccHighCostDate, _claimMode, this, showValidatedOkMsg);

                    // null: no patient was selected (or no claim row), so nothing was validated.
                    if (dResponse == null)
                        return false;

                    // The response is stored only if it is exactly this type; otherwise
                    // claimResponse2Type keeps whatever value it held before.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type))
                        claimResponse2Type = (OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type)dResponse;

                    if (_claimMode == FKClaimMode.PA)     // First sent preassessment only
                    {

                        if (claimResponse2Type != null)
                        {
                            decimal test1 = decimal.Parse(claimResponse2Type.claimamount.ToString().Replace(".", ","));
                            decimal test2 = decimal.Parse(estimatedClaimAmount.ToString().Replace(".", ","));
                        }

                        // Here errorCode is still Undefined, so ResetATB_InForm returns without
                        // asking.
                        SetClaimResponseIfNull_V2(estimatedAmountWithoutATB, errorCode);
                    }

                    // A claim amount of zero leaves ClaimAmountResult unchanged.
                    if (claimResponse2Type.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse2Type.claimamount;
                    }

                    if (contin)
                    {
                        if (_claim.HasClaim && _claim.HasTreatments)
                        {
                            // The "D" check ignores case because the result is upper-cased first.
                            if (_claim.Validated)
                                if (_claim.Treatments.Any(t => t.ValidationResult != null && t.ValidationResult.ToUpper() == "D"))
                                    contin = false;
                        }
                    }
                }
                else
                    contin = false;

                return contin;
            }
            catch (OpusException oe)
            {
                // The error code is kept so that the finally block can pass it to the ATB reset
                // logic.
                errorCode = getError(ref oe);
                HandleError(oe);
                return false;
            }
            finally
            {
                // In PA mode this runs again with the final error code, which may now differ from
                // Undefined.
                if (_claimMode == FKClaimMode.PA)     // First sent preassessment only
                    SetClaimResponseIfNull_V2(estimatedAmountWithoutATB, errorCode);

                // Runs on every exit, whether the method succeeds, returns early or fails.
                SetButtonsAndText();
                fillFormData(_claim);
            }
        }
    }
}
