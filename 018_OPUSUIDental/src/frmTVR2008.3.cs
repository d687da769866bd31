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
        /// Rebuilds the claim dataset from a schema-only clone: the first claim row, its
        /// treatments, minus the treatments whose grid row is painted yellow. Grid rows with no
        /// matching treatment ID are ignored.
        /// </summary>
        private void FilterSelectedRows_V2()
        {
            DataSet selRowsDS = _claim.dsTVR.Clone();
            // Select the Claim message row
            selRowsDS.Tables["SeClaimMessage"].ImportRow(_claim.FirstClaimRow);

            // Select all TreatmentRow associated with the Claim
            foreach (DataRow selectedTreatmentRow in _claim.ClaimMessageTreatmentsTable.Rows)
            {
                selRowsDS.Tables["SeClaimMessageTreatments"].ImportRow(selectedTreatmentRow);
            }

            foreach (DataGridViewRow selectedRow in this.gridTVRRows.Rows)
            {
                if (selectedRow.DefaultCellStyle.BackColor == Color.Yellow)
                {
                    DataRow[] rows = selRowsDS.Tables["SeClaimMessageTreatments"].Select("SeClaimMessageTreatmentsID = " + selectedRow.Cells["SeClaimMessageTreatmentsID"].Value);
                    if (rows.Length > 0)
                        rows[0].Delete();
                }
            }
            // Commits the deletions so the removed rows disappear, and leaves every remaining row
            // Unchanged before SetAdded runs.
            selRowsDS.AcceptChanges();
            _claim.dsTVR = selRowsDS;
            _claim.SetAdded(true, true, false, false);
        }



        /// <summary>
        /// The order is subsidy type ascending, then price descending, then reference price
        /// ascending. AddSTB and AddATB spend their amounts down this list, so the order decides
        /// which rows receive the allowances.
        /// </summary>
        private List<TreatmentRow> GetTreatmentRows()
        {
            List<TreatmentRow> treatmentRows = new List<TreatmentRow>();
            foreach (var item in _claim.Treatments.OrderBy(a => a.SubsidyType).ThenByDescending(a => a.Price).ThenBy(a => a.ReferencePrice)) // Ordered by Subsudytype BUT STB uses valid types
            {
                TreatmentRow treatmentRow = new TreatmentRow() { TreatmentCode = item.TreatmentCode, SubsidyType = item.SubsidyType, Price = item.Price, ReferencePrice = item.ReferencePrice };
                treatmentRows.Add(treatmentRow);
            }
            return treatmentRows;
        }
        /// <summary>
        /// Spends the STB over rows whose code is in the valid STB code string, in list order. Each
        /// row gets at most its price. Example: STB 1000 over eligible rows priced 600 and 800
        /// gives 600, then 400. Rows that are not eligible keep STB 0.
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
        /// Spends the ATB over every row regardless of code, capped by price minus the STB already
        /// placed. Example: ATB 300 over remainders of 200 and 500 gives 200, then 100.
        /// </summary>
        private void AddATB(ref List<TreatmentRow> treatmentRows, decimal atbAmount)
        {
            foreach (var treatmentRow in treatmentRows)
            {
                //ATB
                if (atbAmount > 0)
                {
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
        /// For subsidy type 1, STE is 90% of (price - STB - ATB). Example: price 1000 with ATB 200
        /// gives STE 720 and patient price 80. For other types, HCP is reference price - STB - ATB,
        /// stored only when positive. Example: reference price 800 with STB 300 gives HCP 500.
        /// </summary>
        private void CalculatePatientPrice(ref List<TreatmentRow> treatmentRows)
        {
            foreach (var item in treatmentRows)
            {
                decimal itemRefPrice = Convert.ToDecimal(item.ReferencePrice);
                decimal itemAtb = Convert.ToDecimal(item.ATB);
                decimal itemStb = Convert.ToDecimal(item.STB);

                decimal itemHcp = (itemRefPrice - itemStb) - itemAtb;

                decimal itemSte = 0;

                decimal itemPrice = Convert.ToDecimal(item.Price);

                if (item.SubsidyType == 1)
                {
                    // Calculate SBE Klass 1
                    // (Tojad prislista - stöd klass 1 åtgärd - STB/ATB) * 0,9

                    itemSte = Convert.ToDecimal(itemPrice - itemStb - itemAtb) * (decimal)0.9;
                    item.STE = itemSte;
                }
                else if (itemHcp > 0)
                {
                    item.HCP = itemHcp;
                }

                item.PatientPrice = itemPrice - itemAtb - itemStb - itemSte;

            }
        }

        private decimal CalculateLocalHighCost(bool resetHighCost, DataSet dsRecord, int blid, List<int> ebRows)
        {
            // A reset high cost starts from zero, whatever the stored records hold.
            if (resetHighCost)
                return 0;

            // Add already claimed reimbursments from Records and STB to list
            List<int> allClaimedEbIds = new List<int>(ebRows);
            // The helper receives this claim's own record IDs for both subsidy type 0 and type 1.
            allClaimedEbIds.AddRange(_claim.Treatments.Where(s => s.SubsidyType == 1).Select(t => t.Record_ID));

            return SeClaimHelper.CalculateAccumulatedHighCost(dsRecord.Tables["Journal"], blid, allClaimedEbIds);
        }
        private string GetValidSTBTreatmentCodes()
        {
            SeClaimHelper helper = new SeClaimHelper();
            return helper.GetValidSTBTreatmentCodesString();
        }

        // Empty return value, will be used as 0 estimated amount and no value for Datacontrol
        private OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type GetEmptyResponseType_V2(decimal amount)
        {
            // A new GUID is used on each call, so placeholder responses never share a request id.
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
            OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type cr = new OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type();
            cr.requestid = Guid.NewGuid().ToString();
            cr.preassessmentflag = true;
            cr.organizationnumber = _opusGlb.ActiveBusiness.OrgNo;
            cr.claimamount = amount;
            return cr;
        }
    }
}
