/*
 * Wraps a DataSet whose SeClaimMessage table holds the claim in its first row and whose
 * SeClaimMessageTreatments table holds its treatments. The claim columns are exposed as typed
 * properties, and the treatment rows as SEClaimMessageTreatment objects. Getters read through
 * FirstClaimRow, while setters write straight to row 0, so both need that table to hold a row. The
 * calculation methods sum treatment prices, cap the allowed amount and find the latest treatment
 * date. The save methods fill claim columns from those results and from caller values, then set
 * DataRow states to Added or Modified; ConvertPreAssessmentToTVR copies an accepted pre-assessment
 * into a second data set and switches this object over to it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Extensions;
using OPUS.General;

namespace OPUS.BusinessLogic.Migrated.OPUS.Data.Dental
{
    /// <summary>
    /// Holds no cached values: every property and method reads dsTVR again on each call, so
    /// replacing the data set changes what all of them return.
    /// </summary>
    public class SeClaimMessage
    {
        /// <summary>
        /// Public and settable; ConvertPreAssessmentToTVR swaps it for another data set, after
        /// which every accessor works on the new one.
        /// </summary>
        public System.Data.DataSet dsTVR { get; set; }

        public System.Data.DataTable ClaimMessageTreatmentsTable
        {
            get { return dsTVR.Tables["SeClaimMessageTreatments"]; }
        }

        /// <summary>
        /// Returns null when there is no claim row, so callers that use the row directly must check
        /// HasClaim first or handle null.
        /// </summary>
        public System.Data.DataRow FirstClaimRow
        {
            get { return HasClaim ? dsTVR.Tables["SeClaimMessage"].Rows[0] : null; }
        }

        /// <summary>
        /// A null data set gives false, but the SeClaimMessage table must exist: the
        /// DataTableCollection name indexer returns null for a missing table, and reading Rows on
        /// it then throws.
        /// </summary>
        public bool HasClaim
        {
            get { return (dsTVR != null) && (dsTVR.Tables["SeClaimMessage"].Rows.Count > 0); }
        }

        /// <summary>
        /// HasClaim is tested first so the status and response getters never run against a missing
        /// row. True only for status Submitted combined with a response of OK, OKByManual or
        /// PartiallyApproved; any other response, such as a rejection, gives false.
        /// </summary>
        public bool IsAcceptedPreAssessment
        {
            get { return HasClaim && PreAssessmentClaimStatus == global::OPUS.Main.PreAssessmentClaimStatusType.Submitted && (FKResponseResultType == global::OPUS.Main.FKResponseResultType.OK || FKResponseResultType == global::OPUS.Main.FKResponseResultType.OKByManual || FKResponseResultType == global::OPUS.Main.FKResponseResultType.PartiallyApproved); }
        }

        /// <summary>
        /// In this class it is set to true only by ConvertPreAssessmentToTVR, once an accepted
        /// pre-assessment has been moved into this object.
        /// </summary>
        public bool HasBeenPreAssessment { get; set; }

        /// <summary>
        /// Unlike HasClaim, this does not check dsTVR for null and throws if it is null. A missing
        /// treatments table gives false instead of an exception.
        /// </summary>
        public bool HasTreatments
        {
            get { return (dsTVR.Tables.Contains("SeClaimMessageTreatments") && (dsTVR.Tables["SeClaimMessageTreatments"].Rows.Count > 0)); }
        }

        public System.Collections.Generic.IEnumerable<SEClaimMessageTreatment> Treatments
        {
            // Lazy iterator: each enumeration builds new wrapper objects over the current rows and
            // reads Rows.Count again on every step. Callers other than the Has… checks should test
            // HasTreatments first, because the table indexer returns null when the table is
            // absent.
            get { for (int i = 0; i < ClaimMessageTreatmentsTable.Rows.Count; i += 1) yield return new SEClaimMessageTreatment(ClaimMessageTreatmentsTable.Rows[i]); }
        }

        /// <summary>
        /// No null check, so a null data set is accepted and only fails later in members that read
        /// tables directly.
        /// </summary>
        public SeClaimMessage(System.Data.DataSet dsTVR)
        {
            this.dsTVR = dsTVR;
        }

        /// <summary>
        /// Reads row 0 directly rather than through FirstClaimRow and gives 0 for DBNull, so an
        /// unset amount and a zero amount look the same.
        /// </summary>
        public decimal ATBAmount
        {
            get
            {
                if (dsTVR.Tables["SeClaimMessage"].Rows[0]["ATBAmount"] != System.DBNull.Value)
                    return Convert.ToDecimal(dsTVR.Tables["SeClaimMessage"].Rows[0]["ATBAmount"]);
                else
                    return 0;

            }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ATBAmount"] = value; }
        }

        /// <summary>
        /// Like the properties below it, the getter goes through FirstClaimRow, while the setter
        /// indexes Rows[0] directly and throws IndexOutOfRangeException when the claim table is
        /// empty.
        /// </summary>
        public int ATBUsageCount
        {
            get { return FirstClaimRow.NotDBNull<int>("ATBUsageCount"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ATBUsageCount"] = value; }
        }

        // Version of ATB-ratio.
        public Int16 ATBUsageCountVersion
        {
            get
            {
                // The stored value is clamped on read: values below 2 come back as 1. For example,
                // 0 or 1 reads as 1 and 3 reads as 3. The setter stores the raw value, so writing
                // 0 later reads back as 1.
                Int16 value = OpusConvertDBNull.NullToShort(FirstClaimRow["ATBUsageCountVersion"]);
                if (value < 2)
                    return 1;

                return value;
            }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ATBUsageCountVersion"] = value; }
        }

        public decimal ClaimAmount
        {
            get { return FirstClaimRow.NotDBNull<decimal>("ClaimAmount"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ClaimAmount"] = value; }
        }

        public decimal ClaimAmountResult
        {
            get { return FirstClaimRow.NotDBNull<decimal>("ClaimAmountResult"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ClaimAmountResult"] = value; }
        }

        public string ClaimID
        {
            get { return FirstClaimRow.NotDBNull<string>("ClaimID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ClaimID"] = value; }
        }

        public int ClinicID
        {
            get { return FirstClaimRow.NotDBNull<int>("ClinicID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ClinicID"] = value; }
        }

        public DateTime CreatedDate
        {
            get { return FirstClaimRow.NotDBNull<DateTime>("CreatedDate"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["CreatedDate"] = value; }
        }

        public DateTime FKResponseDate
        {
            get { return FirstClaimRow.NotDBNull<DateTime>("FKResponseDate"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["FKResponseDate"] = value; }
        }

        /// <summary>
        /// Maps to the column named FKResponse, not to a column with the property's name.
        /// </summary>
        public global::OPUS.Main.FKResponseResultType FKResponseResultType
        {
            get { return FirstClaimRow.NotDBNull<global::OPUS.Main.FKResponseResultType>("FKResponse"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["FKResponse"] = value; }
        }

        public string FKResponseMessage
        {
            get { return FirstClaimRow.NotDBNull<string>("FKResponseMessage"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["FKResponseMessage"] = value; }
        }

        public bool HighCostResetFlag
        {
            get { return FirstClaimRow.NotDBNull<bool>("HighCostResetFlag"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"] = value; }
        }

        public string LateReason
        {
            get { return FirstClaimRow.NotDBNull<string>("LateReason"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["LateReason"] = value; }
        }

        public DateTime LastTreatmentDate
        {
            get { return FirstClaimRow.NotDBNull<DateTime>("LastTreatmentdate"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["LastTreatmentdate"] = value; }
        }

        public string Notes
        {
            get { return FirstClaimRow.NotDBNull<string>("Notes"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["Notes"] = value; }
        }

        public decimal OpusClaimAmountResult
        {
            get { return FirstClaimRow.NotDBNull<decimal>("OpusClaimAmountResult"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["OpusClaimAmountResult"] = value; }
        }

        public string PatientID
        {
            get { return FirstClaimRow.NotDBNull<string>("PatientID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["PatientID"] = value; }
        }

        public int PatientActor_ID
        {
            get { return FirstClaimRow.NotDBNull<int>("PatientActor_ID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"] = value; }
        }

        public global::OPUS.Main.PreAssessmentClaimStatusType PreAssessmentClaimStatus
        {
            get { return FirstClaimRow.NotDBNull<global::OPUS.Main.PreAssessmentClaimStatusType>("PreAssessmentClaimStatus"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["PreAssessmentClaimStatus"] = value; }
        }

        public string ProviderSocialInsuranceNo
        {
            get { return FirstClaimRow.NotDBNull<string>("ProviderSocialInsuranceNo"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ProviderSocialInsuranceNo"] = value; }
        }

        public Guid RequestID
        {
            get { return FirstClaimRow.NotDBNull<Guid>("RequestID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["RequestID"] = value; }
        }

        public int SeClaimMessageID
        {
            get { return FirstClaimRow.NotDBNull<int>("SeClaimMessageID"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"] = value; }
        }

        public byte Submitted
        {
            // Reads the value as object and converts it with Convert.ToByte, which accepts bool or
            // any numeric column type; true becomes 1, and a number above 255 throws
            // OverflowException.
            get { return Convert.ToByte(FirstClaimRow.NotDBNull<object>("Submitted")); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["Submitted"] = value; }
        }

        public DateTime SubmittedDate
        {
            get { return FirstClaimRow.NotDBNull<DateTime>("SubmittedDate"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["SubmittedDate"] = value; }
        }

        public int TeethCount
        {
            get { return FirstClaimRow.NotDBNull<int>("TeethCount"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["TeethCount"] = value; }
        }

        public int UntreatedTeethCount
        {
            get { return FirstClaimRow.NotDBNull<int>("UntreatedTeethCount"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["UntreatedTeethCount"] = value; }
        }

        public bool Validated
        {
            get { return FirstClaimRow.NotDBNull<bool>("Validated"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["Validated"] = value; }
        }

        /// <summary>
        /// Same pattern as ATBAmount: read from row 0 directly, with DBNull reported as 0.
        /// </summary>
        public decimal STBAmount
        {
            get
            {
                if (dsTVR.Tables["SeClaimMessage"].Rows[0]["STBAmount"] != System.DBNull.Value)
                    return Convert.ToDecimal(dsTVR.Tables["SeClaimMessage"].Rows[0]["STBAmount"]);
                else
                    return 0;

            }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["STBAmount"] = value; }
        }

        public int STBCause
        {
            get { return FirstClaimRow.NotDBNull<int>("STBCause"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["STBCause"] = value; }
        }

        public DateTime ValidatedDate
        {
            get { return FirstClaimRow.NotDBNull<DateTime>("ValidatedDate"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ValidatedDate"] = value; }
        }

        public string PreAssessmentReason
        {
            get { return FirstClaimRow.NotDBNull<string>("PreAssessmentReason"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["PreAssessmentReason"] = value; }
        }

        public byte TreatmentPerformed
        {
            get { return FirstClaimRow.NotDBNull<byte>("TreatmentPerformed"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["TreatmentPerformed"] = value; }
        }

        public byte ProviderRole
        {
            get { return FirstClaimRow.NotDBNull<byte>("ProviderRole"); }
            set { dsTVR.Tables["SeClaimMessage"].Rows[0]["ProviderRole"] = value; }
        }

        /// <summary>
        /// Sums ReferencePrice over all treatment rows; with no treatments it returns 0. The save
        /// methods use this result as ClaimAmount.
        /// </summary>
        public decimal CalculateTotAmount()
        {
            if (!HasTreatments)
                return 0;

            return Treatments.Sum(t => t.ReferencePrice);
        }

        /// <summary>
        /// Sums Price rather than ReferencePrice, so its result can differ from CalculateTotAmount
        /// for the same rows; it returns 0 when there are no treatments.
        /// </summary>
        public decimal CalculateTotPrice()
        {
            if (!HasTreatments)
                return 0;

            return Treatments.Sum(t => t.Price);
        }

        private decimal CalculateTotAmountOfAllowedSTBTreatments()
        {
            if (!HasTreatments)
                return 0;

            // A new helper and code list are created on every call. Matching uses List.Contains,
            // which is exact and case-sensitive string equality on TreatmentCode.
            Helpers.SeClaimHelper helper = new Helpers.SeClaimHelper();
            List<string> validTreatmentCodes = helper.GetValidSTBTreatmentCodesStringList();

            // Only treatments whose code is in the list count, and their Price is summed; if none
            // match, Sum returns 0.
            return Treatments.Where(t => validTreatmentCodes.Contains(t.TreatmentCode)).Sum(b => b.Price);
        }

        /// <summary>
        /// Caps the allowed total at 1000. For example, allowed treatments priced 700 and 550 give
        /// 1250, which returns 1000; a total of 800 returns 800.
        /// </summary>
        public decimal MaxSTBToUse()
        {
            decimal maxAllowedSTBTreatmentAmount = CalculateTotAmountOfAllowedSTBTreatments();

            if (maxAllowedSTBTreatmentAmount > 1000)
                return 1000;

            return maxAllowedSTBTreatmentAmount;
        }

        public DateTime GetLastTreatmentdate()
        {
            // DateTime.MinValue is returned when there are no treatments, and the save methods
            // store it as LastTreatmentDate in that case.
            DateTime treatmentDate = DateTime.MinValue;
            if (this.HasTreatments)
            {
                // Only rows whose SeClaimMessage_Id equals this claim's ID count. If rows exist
                // but none match, Max runs on an empty sequence and throws
                // InvalidOperationException.
                treatmentDate = this.Treatments.Where(treatment => treatment.SeClaimMessage_Id == this.SeClaimMessageID).Max(treatment => treatment.TreatmentDate);
            }
            return treatmentDate;
        }

        // Replace milk teeth quadrant with the number of the adult teeth that was there.
        public void ReplaceMilkTeeth()
        {
            if (!HasTreatments)
                return;

            foreach (SEClaimMessageTreatment treatment in Treatments)
            {
                int toothAsInt = 0;
                // Tooth values that are not numbers, such as "NA", fail TryParse and are left
                // unchanged.
                if (Int32.TryParse(treatment.Tooth, out toothAsInt))
                {
                    // Because && binds tighter than ||, each pair forms its own range. Subtracting
                    // 40 maps 51–55 to 11–15, 61–65 to 21–25, 71–75 to 31–35 and 81–85 to 41–45;
                    // for example, 54 becomes 14.
                    if (toothAsInt >= 51 && toothAsInt <= 55 || toothAsInt >= 61 && toothAsInt <= 65 || toothAsInt >= 71 && toothAsInt <= 75 || toothAsInt >= 81 && toothAsInt <= 85)
                    {
                        treatment.Tooth = (toothAsInt - 40).ToString();
                        // Position is overwritten with the new tooth number so both fields agree.
                        treatment.Position = treatment.Tooth;
                    }
                }
            }
        }

        public void ReplacePosWithJaw()
        {
            if (!HasTreatments)
                return;

            foreach (SEClaimMessageTreatment treatment in Treatments)
            {
                // Only replace with Jaw if Tooth and Position are both NA.
                if (treatment.Tooth == "NA" && treatment.Position == "NA")
                {
                    // The comparison is exact and case-sensitive. A treatment with any other Jaw
                    // value keeps its "NA" values.
                    if (treatment.Jaw == global::OPUS.Main.Jaw.LowerJaw)
                    {
                        treatment.Tooth = "UK";
                        treatment.Position = "UK";
                    }
                    else if (treatment.Jaw == global::OPUS.Main.Jaw.UpperJaw)
                    {
                        treatment.Tooth = "ÖK";
                        treatment.Position = "ÖK";
                    }
                }
            }
        }

        // On time if last treatment date + 14 days is after today
        public bool IsOnTime(global::OPUS.Main.FKClaimMode claimMode)
        {
            // With no treatments this is MinValue, so the claim always counts as late.
            DateTime lastTreatment = this.GetLastTreatmentdate();

            // LateReason is written only in ValidateOnly mode and only when the deadline is
            // already past. On exactly the fourteenth day at midnight the method returns false
            // without setting it, because both comparisons are strict.
            if (claimMode == global::OPUS.Main.FKClaimMode.ValidateOnly && lastTreatment.AddDays(14) < DateTime.Today)
            { this.LateReason = "[a] VALIDATE ONLY"; }

            // The comparison is against today's midnight, so the time part of the treatment date
            // counts. For example, a treatment on day D at 10:00 is still on time on day D+14, but
            // one at 00:00 is not.
            return lastTreatment.AddDays(14) > DateTime.Today;
        }
        
        /// <summary>
        /// Sets row states for a later save. Rows with a positive ID count as existing and are
        /// marked Modified only when setModifiedIfNotAdded is true; other rows are marked Added
        /// unless they already are, or whatever their state when forceAdd is true.
        /// </summary>
        public void SetAdded(bool alsoUpdateAllTreatments, bool setModifiedIfNotAdded, bool forceAdd = false, bool acceptChangesOnAdd = false)
        {
            // With no claim row, nothing is changed, not even the treatment rows.
            if (!this.HasClaim)
                return;

            if (this.SeClaimMessageID > 0)
            {
                if (setModifiedIfNotAdded)
                    this.FirstClaimRow.SetModified();
            }
            else if (forceAdd || this.FirstClaimRow.RowState != System.Data.DataRowState.Added)
            {
                // DataRow.SetAdded only works on an Unchanged row, so a Modified row is reset with
                // AcceptChanges first; acceptChangesOnAdd resets rows in any state, which is what
                // lets forceAdd re-add a row that is already Added.
                if (acceptChangesOnAdd || this.FirstClaimRow.RowState == System.Data.DataRowState.Modified)
                    this.FirstClaimRow.AcceptChanges();

                this.FirstClaimRow.SetAdded();
            }

            if (alsoUpdateAllTreatments)
            {
                foreach (System.Data.DataRow row in this.ClaimMessageTreatmentsTable.Rows)
                {
                    // The ID is cast straight to int, so a DBNull ID throws InvalidCastException.
                    // An ID of 0 counts as new.
                    if ((int)row["SeClaimMessageTreatmentsID"] > 0)
                    {
                        if (setModifiedIfNotAdded)
                            row.SetModified();
                    }
                    else if (forceAdd || row.RowState != System.Data.DataRowState.Added)
                    {
                        if (acceptChangesOnAdd || row.RowState == System.Data.DataRowState.Modified)
                            row.AcceptChanges();

                        row.SetAdded();
                    }
                }
            }
        }
        
        // V2 of the function: Note default valuse and all parameters ending with _.
        public void SaveDataAsUnvalidated(int clinicNo, string providerSocialInsuranceNo, string patientID, decimal? atbAmount = default(decimal?), int? atbUsageCount = default(int?), int? _teethCount = default(int?), int? _untreatedTeethCount = default(int?))
        {
            // Marks the claim as not validated and clears ValidatedDate, so any earlier validation
            // no longer applies after this save.
            Validated = false;
            FirstClaimRow["ValidatedDate"] = DBNull.Value;
            
            ClinicID = clinicNo;

            ProviderSocialInsuranceNo = providerSocialInsuranceNo;

            // The amount is worked out from ReferencePrice over the current treatments each time,
            // and the last treatment date comes from GetLastTreatmentdate, which can throw if no
            // row matches this claim's ID.
            ClaimAmount = CalculateTotAmount();

            LastTreatmentDate = GetLastTreatmentdate();

            PatientID = patientID;

            // The optional values are written only when given; a null argument leaves the column's
            // current value in place.
            if (atbAmount != null)
                ATBAmount = atbAmount.Value;

            if (atbUsageCount != null)
                ATBUsageCount = atbUsageCount.Value;

            if (_teethCount != null)
                TeethCount = _teethCount.Value;

            if (_untreatedTeethCount != null)
                UntreatedTeethCount = _untreatedTeethCount.Value;

            // Only a negative claim ID triggers SetAdded: the claim row and new treatment rows are
            // marked Added, while existing rows keep their state because setModifiedIfNotAdded is
            // false. An ID of exactly 0 skips this step.
            if (SeClaimMessageID < 0)
                this.SetAdded(true, false, false, false);
        }

        // V3 with ATB Usage Count Version.
        public void SaveDataAsUnvalidated_V3(int clinicNo,
                                         string providerSocialInsuranceNo, 
                                         string patientID,
                                       decimal? atbAmount = default(decimal?),
                                       int? atbUsageCount = default(int?),
                                       Int16? atbUsageCountVersion = default(Int16?),
                                       int? _teethCount = default(int?),
                                       int? _untreatedTeethCount = default(int?),
                                       decimal? stbAmount = default(decimal?),
                                       int? stbCause = default(int?))
        {
            // Follows the same steps as SaveDataAsUnvalidated and also sets the ATB usage count
            // version, STB amount and STB cause when they are given.
            Validated = false;
            FirstClaimRow["ValidatedDate"] = DBNull.Value;

            ClinicID = clinicNo;

            ProviderSocialInsuranceNo = providerSocialInsuranceNo;

            ClaimAmount = CalculateTotAmount();

            LastTreatmentDate = GetLastTreatmentdate();

            PatientID = patientID;

            if (atbAmount != null)
                ATBAmount = atbAmount.Value;

            if (atbUsageCount != null)
                ATBUsageCount = atbUsageCount.Value;

            // A version below 2 stored here reads back as 1 through the property getter.
            if (atbUsageCountVersion != null)
                ATBUsageCountVersion = atbUsageCountVersion.Value;

            if (_teethCount != null)
                TeethCount = _teethCount.Value;

            if (_untreatedTeethCount != null)
                UntreatedTeethCount = _untreatedTeethCount.Value;

            if (stbAmount != null)
                STBAmount = stbAmount.Value;

            if (stbCause != null)
                STBCause = stbCause.Value;

            // Applies the same row-state rule as SaveDataAsUnvalidated: only a negative claim ID
            // leads to SetAdded.
            if (SeClaimMessageID < 0)
                this.SetAdded(true, false, false, false);
        }

        /// <summary>
        /// Does nothing unless this claim is an accepted pre-assessment; in that case dsTVR and
        /// HasBeenPreAssessment stay as they were.
        /// </summary>
        public void ConvertPreAssessmentToTVR(System.Data.DataSet dsApprovedFHP, decimal opusClaimAmount, int clinicID)
        {
            // A second wrapper lets the target data set be written through the same typed
            // properties.
            var seClaimMessageTVR = new SeClaimMessage(dsApprovedFHP);

            // Only pre-fill data in the TVR with these data if the Pre Assessment was Approved or Partially Approved.
            if (this.IsAcceptedPreAssessment)
            {
                // Overskrive oplysninger i TVR
                if (seClaimMessageTVR.HasClaim)
                {
                    // The values are read from this object before dsTVR is replaced; after the
                    // swap, these same getters would read the target data set instead.
                    seClaimMessageTVR.ClaimID = this.ClaimID;
                    seClaimMessageTVR.PatientActor_ID = this.PatientActor_ID;
                    seClaimMessageTVR.PatientID = this.PatientID;
                    seClaimMessageTVR.ProviderSocialInsuranceNo = this.ProviderSocialInsuranceNo;
                    seClaimMessageTVR.OpusClaimAmountResult = opusClaimAmount;
                    // The amount is worked out again from the target's own treatment rows, not
                    // copied from this claim.
                    seClaimMessageTVR.ClaimAmount = seClaimMessageTVR.CalculateTotAmount();
                    seClaimMessageTVR.Notes = this.Notes;
                    // Convert TVS to Regular!
                    seClaimMessageTVR.FirstClaimRow["ClaimType"] = (short)global::OPUS.Main.SeClaimMessageType.Claim;
                    seClaimMessageTVR.ClinicID = clinicID;
                    seClaimMessageTVR.PreAssessmentReason = this.PreAssessmentReason;
                }

                // Save and commit on DataSet
                dsApprovedFHP.AcceptChanges();

                // Copy FHP-DataSet to this object
                dsTVR = dsApprovedFHP;

                // The flag is set even when the target had no claim row to fill.
                HasBeenPreAssessment = true;
            }
        }

        public void SaveDataAsPreAssessmentRequest_V2(global::OPUS.Main.FKClaimMode claimMode, DateTime plannedTreatmentDate,
                                               int clinicID, string dentistID, int? teethCount, int? untreatedTeethCount,
                                               int atbUsageCount, decimal atbAmount, bool resetHighCost, decimal stbAmount = 0)
        {
            // Apply planned treatmentdate during pre assessment
            if (claimMode == global::OPUS.Main.FKClaimMode.ValidatePreAssessment || claimMode == global::OPUS.Main.FKClaimMode.PreAssessmentValidateSubmit || claimMode == global::OPUS.Main.FKClaimMode.ValidateOnly)
            {
                // Planned dates are set only in the three pre-assessment and validation modes; in
                // any other mode the treatments keep their current planned dates.
                if (this.HasTreatments)
                {
                    foreach (SEClaimMessageTreatment claimMessageTreatment in this.Treatments)
                    {
                        claimMessageTreatment.PlannedTreatmentDate = plannedTreatmentDate;
                    }
                }
            }

            // Apply claim-level information
            this.ClinicID = clinicID;
            // The dentist ID argument is stored as ProviderSocialInsuranceNo.
            this.ProviderSocialInsuranceNo = dentistID;
            // Only update number of teeth if a number is passed as parameter
            if (teethCount != null)
                this.TeethCount = teethCount.Value;

            if (untreatedTeethCount != null)
                this.UntreatedTeethCount = untreatedTeethCount.Value;

            // Unlike the teeth counts, these are always overwritten. Setting the status to
            // Submitted is one of the conditions IsAcceptedPreAssessment checks.
            this.ATBUsageCount = atbUsageCount;
            this.ATBAmount = atbAmount;
            this.HighCostResetFlag = resetHighCost;
            this.PreAssessmentClaimStatus = global::OPUS.Main.PreAssessmentClaimStatusType.Submitted;

            // Only for a claim without a positive ID: treatment rows without a positive ID are
            // reset to Unchanged and then marked Added, so they will be inserted. The claim row's
            // own state is not touched here.
            if (this.SeClaimMessageID <= 0 && this.HasTreatments)
            {
                foreach (System.Data.DataRow row in this.ClaimMessageTreatmentsTable.Rows)
                {
                    // A DBNull ID goes through Functions.NotDBNullInt before the comparison,
                    // unlike the plain int cast in SetAdded.
                    if (Functions.NotDBNullInt(row["SEClaimMessageTreatmentsID"]) <= 0)
                    {
                        row.AcceptChanges(); // Needed because the newly created claim messages are added with state of Unchanged from the beginning
                        row.SetAdded();
                    }
                }
            }
        }

        // V3 with ATB Usage Count Version.
        public void SaveDataAsPreAssessmentRequest_V3(global::OPUS.Main.FKClaimMode claimMode, DateTime plannedTreatmentDate,
                                               int clinicID, string dentistID, int? teethCount, int? untreatedTeethCount,
                                               int atbUsageCount, Int16 atbUsageCountVersion, decimal atbAmount, bool resetHighCost, decimal stbAmount = 0)
        {
            // Apply planned treatmentdate during pre assessment
            if (claimMode == global::OPUS.Main.FKClaimMode.ValidatePreAssessment || claimMode == global::OPUS.Main.FKClaimMode.PreAssessmentValidateSubmit || claimMode == global::OPUS.Main.FKClaimMode.ValidateOnly)
            {
                // Identical to V2 apart from the extra columns written further down.
                if (this.HasTreatments)
                {
                    foreach (SEClaimMessageTreatment claimMessageTreatment in this.Treatments)
                    {
                        claimMessageTreatment.PlannedTreatmentDate = plannedTreatmentDate;
                    }
                }
            }

            // Apply claim-level information
            this.ClinicID = clinicID;
            this.ProviderSocialInsuranceNo = dentistID;
            // Only update number of teeth if a number is passed as parameter
            if (teethCount != null)
                this.TeethCount = teethCount.Value;

            if (untreatedTeethCount != null)
                this.UntreatedTeethCount = untreatedTeethCount.Value;

            this.ATBUsageCount = atbUsageCount;
            // The version is stored as given; the getter reports any value below 2 as 1.
            this.ATBUsageCountVersion = atbUsageCountVersion;
            this.ATBAmount = atbAmount;
            // STBAmount is always overwritten, so calls that do not pass it store the default 0.
            this.STBAmount = stbAmount;
            this.HighCostResetFlag = resetHighCost;
            this.PreAssessmentClaimStatus = global::OPUS.Main.PreAssessmentClaimStatusType.Submitted;

            // Uses the same rule as V2 for re-marking new treatment rows as Added.
            if (this.SeClaimMessageID <= 0 && this.HasTreatments)
            {
                foreach (System.Data.DataRow row in this.ClaimMessageTreatmentsTable.Rows)
                {
                    if (Functions.NotDBNullInt(row["SEClaimMessageTreatmentsID"]) <= 0)
                    {
                        row.AcceptChanges(); // Needed because the newly created claim messages are added with state of Unchanged from the beginning
                        row.SetAdded();
                    }
                }
            }
        }
    }
}
