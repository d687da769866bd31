// Filename: TandenFetcher.cs

using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.Linq;
using OPUS.DataAccess.General;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
   public partial class TandenFetcher : OPUSFetcher
   {
        /// <summary>
        /// Fetches the active claim message and its treatments for the given journal records.
        /// </summary>
        /// <param name="recordID">
        /// IDs of the journal records.
        /// </param> 
        /// <returns>	
        /// DataSet containing the claim message and its treatments
        /// </returns>	
        public DataSet GetClaimMessageByRecordID_V7(List<int> recordID)
        {
            // Joins the IDs into one comma-separated list that is pasted into every IN (...)
            // clause below, since this query sends no parameters. For example, [10, 11, 12]
            // becomes "10, 11, 12".
            string strIDList = "";
            for (int i = 0; i < recordID.Count; i++)
            {
                if (strIDList.Length == 0)
                {
                    strIDList = recordID[i].ToString();
                }
                else
                {
                    strIDList = strIDList + ", " + recordID[i].ToString();
                }
            }

            // DataSetToUse is an instance field that every method in this class reassigns before
            // querying. A caller should keep the returned reference rather than read the field
            // after another call on the same fetcher.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder sb = new StringBuilder();

            // Both lists are shared with GetData and are cleared here so that parameters or table
            // mappings left by an earlier call on this fetcher are not reused. This query adds no
            // parameters because the IDs are already in the SQL text.
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            // The text holds two statements. The first yields the claim header rows and the second
            // yields the treatment rows, and the mappings below name them SeClaimMessage and
            // SeClaimMessageTreatments.
            string sbSel = "";  

            //Velger å ta med treated=-1 (treatmentplan) 

            sbSel = "(SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL as VarChar(50)) AS ClaimID, '' AS PatientID, ";
            // The first header branch builds a placeholder claim with SeClaimMessageID -1 and
            // Treated -1. Its values are constants, except PatientActor_ID, which comes from the
            // journal's PID.
            sbSel += "CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 as ATBUsageCountVersion, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            sbSel += "CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, ";
            sbSel += "Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, 0 As MunicipalAmount, null AS LateReason, null AS Notes, null AS LastTreatmentdate, ";
            sbSel += "1 As ClaimType,CAST(NULL AS uniqueidentifier) AS RequestID,CAST(0 AS smallint) As PreAssessmentClaimStatus, -1 As Treated,null as OriginalClaimID,0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, ";
            // The placeholder appears only if at least one requested journal record is not yet in
            // an active claim of ClaimType 1. TOP 1 keeps it to a single row however many such
            // records there are.
            sbSel += "null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, 0 as CorrectionType, 0 AS STBCause, 0 AS STBAmount, '' AS PreAssessmentReason, '' AS FKResponseCommentary  FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))) \n";
            // UNION merges the placeholder with the stored header, so this result set holds at
            // most two rows: one with key -1 and one real claim.
            sbSel += "UNION\n";
            // The second header branch returns one active ClaimType 1 claim that holds a treatment
            // for any of the requested records. ClaimType is emitted as the constant 1, matching
            // the filter.
            sbSel += "(SELECT TOP 1 SeClaimMessageID, PatientActor_ID, Validated, ClinicID, Cast(ClaimID As VarChar(50)) As ClaimID, PatientID, \n";
            sbSel += "HighCostResetFlag, ProviderSocialInsuranceNo, ATBUsageCount, ATBUsageCountVersion, ATBAmount, TeethCount, UntreatedTeethCount, \n";
            sbSel += "Submitted, FKResponse,FKResponseMessage,CreatedDate, ValidatedDate, \n";
            sbSel += "FKResponseDate, SubmittedDate, ClaimAmount, ClaimAmountResult, OpusClaimAmountResult, MunicipalAmount, LateReason, Notes, LastTreatmentdate, 1 As ClaimType, ";
            sbSel += "RequestID, PreAssessmentClaimStatus, Treated,OriginalClaimID,CorrectionAuto,CorrectionFKDR_ID,CorrectionPATDR_ID,CorrectionAmount,PaymentResponseMessage_ID,PaymentSpecificationNo, CorrectionType, STBCause, STBAmount, PreAssessmentReason, FKResponseCommentary ";
            // Suppose records 10 and 11 are requested and only 11 sits in active claim 500. The
            // header rows are then -1 (for record 10) and 500.
            sbSel += "FROM SeClaimMessage WHERE Active = 1  AND ClaimType = 1 AND SeClaimMessageID IN (SELECT SeClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + strIDList + ")))\n";

            // A line break is the only separator between the two statements. They still run as one
            // batch and return two result sets in order.
            sbSel += "\n";
            // The first treatment branch turns journal records that are not in any active claim
            // into claim-treatment rows. Each gets a NULL SeClaimMessageTreatmentsID and
            // SeClaimMessage_ID -1, so it hangs under the placeholder header.
            sbSel += "(SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(null as VarChar(2)) AS ValidationResult, CAST('   ' As VarChar(500)) AS ValidationResultComment, \n";
            // A TakstIDRef of 0 or NULL becomes an empty AlternateTreatmentCode, and a NULL Tann
            // becomes Tooth 'NA'.
            sbSel += "ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS \n";
            // ToothPosition is 'NA' whether it is empty or NULL. TreatmentDate is BehDato when
            // present and falls back to Dato otherwise.
            sbSel += "AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else \n";
            sbSel += "ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, 0 AS SubsidyType, \n";
            sbSel += "CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(null As VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, \n";
            // This uses the same NOT IN filter as the placeholder header. A record therefore lands
            // in this branch exactly when the header query produced the -1 row for it.
            sbSel += "FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1)))\n";
            sbSel += "UNION\n";
            // The second treatment branch returns the stored treatments of active ClaimType 1
            // claims for the requested records, with their real keys and claim IDs.
            sbSel += "(SELECT ID,Dato,SeClaimMessageTreatmentsID, SeClaimMessage_ID, ValidationResult, ValidationResultComment, \n";
            sbSel += "ItemID, SeClaimMessageTreatments.DiagnosisCode, TreatmentCode, AlternateTreatmentCode, Tooth, [Position], Jaw, TreatmentDate, Price, Record_ID, SubsidyType, \n";
            sbSel += "PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], SubmitResult, SubmitResultComment, \n";
            sbSel += "FKHon2 AS ReferencePrice, PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM SeClaimMessageTreatments \n";
            // The LEFT JOIN keeps a stored treatment even when no Journal row matches its
            // Record_ID. In that case Journal columns such as ID, Dato and Tekst come back NULL.
            sbSel += "LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID\n";
            sbSel += "WHERE Record_ID IN (" + strIDList + ") AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))\n";
            // The ORDER BY sorts the whole treatment union by treatment date, then journal date,
            // then journal ID. This order also decides which unsaved row receives -1, -2 and so on
            // below.
            sbSel += " ORDER BY TreatmentDate,Dato,ID\n";

            this.SelectString = sbSel.ToString();

            // The batch's first result set becomes table SeClaimMessage and the second becomes
            // SeClaimMessageTreatments. The later code finds both tables by these names.
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;

            // The tables read after this point, under the mapped names, are the ones this call
            // loads into DataSetToUse.
            this.GetData(); // This is the existing methods named GetData 

            int tempInt = -1;
            // Journal rows not yet in a claim come back with a NULL SeClaimMessageTreatmentsID, and
            // each gets a distinct negative key (-1, -2, -3, ...); stored rows keep their own key.
            // The primary key set later in SetDataSetRelations_V3 would fail on NULLs, so this
            // numbering has to run before it.
            if (this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                // The lookup uses "SEClaimMessageTreatments" although the table was mapped as
                // "SeClaimMessageTreatments". DataSet table lookup falls back to a
                // case-insensitive match when only one table fits. For example, rows in order
                // [stored 812, unsaved, stored 813, unsaved] end up keyed 812, -1, 813, -2.
                foreach (DataRow dataRow in this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (dataRow.IsNull("SeClaimMessageTreatmentsID"))
                    {
                        dataRow["SeClaimMessageTreatmentsID"] = tempInt;
                        tempInt --;
                    }
                }
            }

            // Writing the temporary keys marks those rows as modified. AcceptChanges resets every
            // row to unchanged, so the returned set shows no pending edits from the numbering.
            this.DataSetToUse.AcceptChanges(); 
            // This must come after the numbering, because the primary key on
            // SeClaimMessageTreatmentsID would reject the NULL keys of unsaved rows.
            this.SetDataSetRelations_V3(); 

            return DataSetToUse; 
        }

        /// <summary>
        /// This does the same as GetClaimMessageByRecordID_V7: the same ID list, batch, temporary
        /// key numbering and relations. The only difference is that both header branches also
        /// return TreatmentPerformed and ProviderRole.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V8(List<int> recordID)
        {
            string strIDList = "";
            for (int i = 0; i < recordID.Count; i++)
            {
                if (strIDList.Length == 0)
                {
                    strIDList = recordID[i].ToString();
                }
                else
                {
                    strIDList = strIDList + ", " + recordID[i].ToString();
                }
            }

            DataSetToUse = new System.Data.DataSet();
            StringBuilder sb = new StringBuilder();

            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            string sbSel = "";

            //Velger å ta med treated=-1 (treatmentplan) 

            sbSel = "(SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL as VarChar(50)) AS ClaimID, '' AS PatientID, ";
            sbSel += "CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 as ATBUsageCountVersion, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            sbSel += "CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, ";
            sbSel += "Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, 0 As MunicipalAmount, null AS LateReason, null AS Notes, null AS LastTreatmentdate, ";
            sbSel += "1 As ClaimType,CAST(NULL AS uniqueidentifier) AS RequestID,CAST(0 AS smallint) As PreAssessmentClaimStatus, -1 As Treated,null as OriginalClaimID,0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, ";
            // The placeholder header returns the two extra columns as 0, so the UNION lines up
            // column for column with the stored-claim branch below.
            sbSel += "null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, 0 as CorrectionType, 0 AS STBCause, 0 AS STBAmount, '' AS PreAssessmentReason, '' AS FKResponseCommentary, 0 AS TreatmentPerformed, 0 AS ProviderRole FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))) \n";
            sbSel += "UNION\n";
            sbSel += "(SELECT TOP 1 SeClaimMessageID, PatientActor_ID, Validated, ClinicID, Cast(ClaimID As VarChar(50)) As ClaimID, PatientID, \n";
            sbSel += "HighCostResetFlag, ProviderSocialInsuranceNo, ATBUsageCount, ATBUsageCountVersion, ATBAmount, TeethCount, UntreatedTeethCount, \n";
            sbSel += "Submitted, FKResponse,FKResponseMessage,CreatedDate, ValidatedDate, \n";
            sbSel += "FKResponseDate, SubmittedDate, ClaimAmount, ClaimAmountResult, OpusClaimAmountResult, MunicipalAmount, LateReason, Notes, LastTreatmentdate, 1 As ClaimType, ";
            // The stored-claim branch reads TreatmentPerformed and ProviderRole from
            // SeClaimMessage itself.
            sbSel += "RequestID, PreAssessmentClaimStatus, Treated,OriginalClaimID,CorrectionAuto,CorrectionFKDR_ID,CorrectionPATDR_ID,CorrectionAmount,PaymentResponseMessage_ID,PaymentSpecificationNo, CorrectionType, STBCause, STBAmount, PreAssessmentReason, FKResponseCommentary, TreatmentPerformed, ProviderRole ";
            sbSel += "FROM SeClaimMessage WHERE Active = 1  AND ClaimType = 1 AND SeClaimMessageID IN (SELECT SeClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + strIDList + ")))\n";

            sbSel += "\n";
            sbSel += "(SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(null as VarChar(2)) AS ValidationResult, CAST('   ' As VarChar(500)) AS ValidationResultComment, \n";
            sbSel += "ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS \n";
            sbSel += "AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else \n";
            sbSel += "ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, 0 AS SubsidyType, \n";
            sbSel += "CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(null As VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, \n";
            sbSel += "FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1)))\n";
            sbSel += "UNION\n";
            sbSel += "(SELECT ID,Dato,SeClaimMessageTreatmentsID, SeClaimMessage_ID, ValidationResult, ValidationResultComment, \n";
            sbSel += "ItemID, SeClaimMessageTreatments.DiagnosisCode, TreatmentCode, AlternateTreatmentCode, Tooth, [Position], Jaw, TreatmentDate, Price, Record_ID, SubsidyType, \n";
            sbSel += "PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], SubmitResult, SubmitResultComment, \n";
            sbSel += "FKHon2 AS ReferencePrice, PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM SeClaimMessageTreatments \n";
            sbSel += "LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID\n";
            sbSel += "WHERE Record_ID IN (" + strIDList + ") AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))\n";
            sbSel += " ORDER BY TreatmentDate,Dato,ID\n";

            this.SelectString = sbSel.ToString();

            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;

            this.GetData(); // This is the existing methods named GetData 

            int tempInt = -1;
            // This numbering works exactly as in the V7 method. Only rows that came back with a
            // NULL SeClaimMessageTreatmentsID receive descending negative keys.
            if (this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow dataRow in this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (dataRow.IsNull("SeClaimMessageTreatmentsID"))
                    {
                        dataRow["SeClaimMessageTreatmentsID"] = tempInt;
                        tempInt--;
                    }
                }
            }

            // As in V7, accepting changes before the relations are set leaves the returned rows
            // unchanged and lets the primary key be built over non-NULL keys.
            this.DataSetToUse.AcceptChanges();
            this.SetDataSetRelations_V3();

            return DataSetToUse;
        }

        /// <summary>
        /// This builds only a new, unsaved claim for the given journal records and never returns a
        /// stored claim or its treatments. Each statement here is a single SELECT with no UNION and
        /// no ORDER BY.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID_V8(List<int> recordID)
        {
            string strIDList = "";
            for (int i = 0; i < recordID.Count; i++)
            {
                if (strIDList.Length == 0)
                {
                    strIDList = recordID[i].ToString();
                }
                else
                {
                    strIDList = strIDList + ", " + recordID[i].ToString();
                }
            }

            // A new DataSet is assigned here, and the shared parameter and mapping lists are
            // reset, as in the other methods.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder sb = new StringBuilder();

            this.selectParamsArrList = new ArrayList(); 
            this.tableMapArray = new ArrayList();

            string sbSel = "";

            //Velger å ta med treated=-1 (treatmentplan) 
            sbSel = " SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL AS VarChar(50)) AS ClaimID, '' AS PatientID, Cast(NULL AS VarChar(50)) AS OriginalClaimID, CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 AS ATBUsageCount, 2 AS ATBUsageCountVersion, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            // The placeholder header here returns ATBUsageCountVersion as 2, empty-string
            // LateReason and Notes, and no Treated or MunicipalAmount column, unlike the header
            // rows built by the two methods above.
            sbSel += " CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, CAST('' As VarChar(500)) As LateReason, ";
            sbSel += " CAST('' As VarChar(500)) As Notes, CAST(null As DateTime) As LastTreatmentdate, 1 As ClaimType, CAST(NULL AS uniqueidentifier) AS RequestID, CAST(0 AS smallint) As PreAssessmentClaimStatus, 0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, ";
            // Only claims with PreAssessmentClaimStatus 0 exclude a record. A record held solely
            // by active claims with another status is still returned here as new.
            sbSel += " 0 as CorrectionType, 0 As STBAmount, 0 As STBCause, '' AS PreAssessmentReason, '' as FKResponseCommentary, 0 AS TreatmentPerformed, 0 AS ProviderRole FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";

            // The line break separates the header statement from the treatment statement. Together
            // they form the two result sets mapped below.
            sbSel += "\n";
            // Every treatment row comes from Journal, with a NULL SeClaimMessageTreatmentsID and
            // SeClaimMessage_ID -1. ValidationResult and SubmitResult are empty strings here
            // rather than NULL.
            sbSel += " SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST('' as VarChar(2)) AS ValidationResult, CAST('' As VarChar(500)) AS ValidationResultComment, ";
            sbSel += " ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS ";
            sbSel += " AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else ";
            sbSel += " ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, 0 AS SubsidyType, ";
            sbSel += " CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST('' as VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, ";
            // This uses the same PreAssessmentClaimStatus = 0 filter as the header. Without a
            // matching -1 header row, no treatment row is returned.
            sbSel += " FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate, PriceType As Referral, coalesce(AID, 0) as SubscriptionID, Fordeling FROM Journal WHERE ID IN (" + strIDList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";

            this.SelectString = sbSel.ToString();

            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;

            this.GetData(); // This is the existing methods named GetData 

            int tempInt = -1;
            // This uses the same case-insensitive table lookup as above.
            if (this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow dataRow in this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // Every row here starts with a NULL key, so no NULL check is needed. Three
                    // rows in result order receive -1, -2 and -3.
                    dataRow["SeClaimMessageTreatmentsID"] = tempInt;
                    tempInt--;
                }
            }

            // The temporary keys are accepted before SetDataSetRelations_V3 builds the primary key
            // and the relation to the -1 header.
            this.DataSetToUse.AcceptChanges();
            this.SetDataSetRelations_V3();

            return DataSetToUse;
        }

        /// <summary>
        /// Fetches a dental care contract joined with its message having the given request id.
        /// </summary>
        /// <param name="seDentalCareContractId">
        /// ID of the dental care contract.
        /// </param> 
        /// <param name="messageRequestId">
        /// Request ID of the contract message. 
        /// </param>
        /// <returns>	
        /// DataSet containing the contract 
        /// </returns>	
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V4(int seDentalCareContractId, Guid messageRequestId)
        {
            // The contract ID and message request ID are passed as SQL parameters rather than
            // pasted into the text.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder sb = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractID", seDentalCareContractId));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@RequestID", messageRequestId));

            tableMapArray = new ArrayList();

            // SELECT * over the inner join returns the columns of both tables in one row per
            // matching message. If no message of that contract has the given RequestID, the table
            // is empty.
            sb.Append("SELECT * FROM SeDentalCareContract C INNER JOIN SeDentalCareContractMessage CM ON C.SeDentalCareContractID = CM.SeDentalCareContract_ID \n");
            sb.Append("  WHERE C.SeDentalCareContractID = @SeDentalCareContractID AND CM.RequestID = @RequestID; \n");

            this.SelectString = sb.ToString();

            // Only one result set is returned, and it is named SeDentalCareContract even though it
            // also carries the message columns.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));

            this.CmdType = CommandType.Text;

            this.GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Fetches the contract of a contract message and all active messages of that contract.
        /// </summary>
        /// <param name="seDentalCareContractMessageId">
        /// ID of the contract message.
        /// </param> 
        /// <returns>	
        /// DataSet containing the contract and its messages 
        /// </returns>	
        public DataSet GetSeDentalCareContractMessagesByMessageId_V4(int seDentalCareContractMessageId)
        {
            // The single message ID drives both statements: one finds the contract and one finds
            // its sibling messages.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder ssel = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractMessageID", seDentalCareContractMessageId));

            tableMapArray = new ArrayList();

            // The first statement returns the contract's columns plus four message fields. It
            // returns a row only when both the message and its contract are active.
            ssel.AppendLine("SELECT C.*, CM.SeDentalCareContractMessageID, CM.SeDentalCareContract_ID, CM.CancelContract, CM.ChangedEndDate");
            ssel.AppendLine("FROM SeDentalCareContractMessage CM INNER JOIN SeDentalCareContract C ON CM.SeDentalCareContract_ID = C.SeDentalCareContractID ");
            ssel.AppendLine("WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID AND C.Active = 1 AND CM.Active = 1 ");
            // The second statement finds the contract through a subquery on the message ID,
            // without checking that message's own Active flag, and returns every active message of
            // that contract. An unknown message ID makes the subquery NULL and matches nothing.
            ssel.AppendLine("SELECT * FROM SeDentalCareContractMessage ");
            ssel.AppendLine("WHERE SeDentalCareContract_ID = (SELECT SeDentalCareContract_ID FROM SeDentalCareContractMessage ");
            ssel.AppendLine("    WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID) ");
            ssel.AppendLine("AND Active = 1 ");

            this.SelectString = ssel.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            // The second result set is named AllMessagesForContract, so callers read the sibling
            // messages apart from the contract row.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "AllMessagesForContract"));

            this.CmdType = CommandType.Text;

            this.GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// The Subscription fetch method of DataAccess. Overload method
        /// </summary>
        /// The method fetch all records that match the data accepted from the form and returns a dataset housing the records.
        /// <param name="clinicID">
        /// clinicID of Registering clinic.
        /// </param> 
        /// <returns>	
        /// DataSet containing patients subscriptioninfo 
        /// </returns>	
        public DataSet GetSubscriptionInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder ssel = new StringBuilder();

            // clinicID and fkActorID are sent as parameters. The treated filter, the active filter
            // and creationType are pasted into the text.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();
            // creationType stays fixed at 1, so only contracts with CreationType 1 are returned.
            int creationType = 1;

            string treatedLimiter = string.Empty;
            string activeLimiter = string.Empty;
            // When includeTreated is true, Treated must be one of -3 to 3. When it is false, only
            // values below 1 pass; for example, 0 and -1 do and 1 does not. A NULL Treated never
            // passes either filter.
            if (includeTreated)
            {
                treatedLimiter = " Treated IN (-3, -2, -1, 0, 1, 2, 3) ";
            }
            else
            {
                treatedLimiter = " Treated < 1 ";
            }

            // When includeInactiveContracts is true, inactive contracts are kept and only the
            // message must be active. When it is false, the contract must also be active.
            if (includeInactiveContracts)
            {
                activeLimiter = " AND SeDentalCareContractMessage.Active = 1  ";
            }
            else
            {
                activeLimiter = " AND SeDentalCareContract.Active = 1 AND SeDentalCareContractMessage.Active = 1  ";
            }

            // This returns one row per contract message, combining the contract's columns, the
            // patient's name and personal number from MainActor, and the message's own fields.
            ssel.Append("SELECT SeDentalCareContractMessageID, SeDentalCareContract_ID, SeDentalCareContract.*, MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo,SeDentalCareContractMessage.RequestID,SeDentalCareContractMessage.CreatedDate, SeDentalCareContractMessage.SubmitDate, ");
            ssel.Append("SeDentalCareContractMessage.ReceivedStatus,SeDentalCareContractMessage.ReceivedDate, SeDentalCareContractMessage.ResponseMessage, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBDemandAmount, SeDentalCareContractMessage.ATBResponse,SeDentalCareContractMessage.TeethCount,SeDentalCareContractMessage.UntreatedTeethCount,MainContractMessage,Treated ");
            // TotalAmount adds ATBDemandAmount and STBAmount, counting NULL as 0.00. For example,
            // 1200.00 and NULL give 1200.00. A NULL RfrStatus is returned as 0.
            ssel.Append(",SeDentalCareContractMessage.STBAmount, (coalesce(SeDentalCareContractMessage.ATBDemandAmount, 0.00)) + (coalesce(SeDentalCareContractMessage.STBAmount, 0.00)) as TotalAmount, SeDentalCareContractMessage.STBCause, coalesce(SeDentalCareContractMessage.RfrStatus, 0) as RfrStatus, SeDentalCareContractMessage.RfrID as RfrID, SeDentalCareContractMessage.ATBResponse, SeDentalCareContractMessage.FKResponseCommentary ");
            ssel.Append(",SeDentalCareContractMessage.CancelContract, SeDentalCareContractMessage.ChangedEndDate ");
            ssel.Append("FROM SeDentalCareContract LEFT OUTER JOIN ");
            ssel.Append("MainActor ON SeDentalCareContract.PatientActor_ID = MainActor.ActorID LEFT OUTER JOIN ");
            // The message join is a LEFT OUTER JOIN, but the WHERE tests message columns. A
            // contract with no message therefore has NULLs there and drops out.
            ssel.Append("SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID ");
            ssel.Append("WHERE SeDentalCareContract.ClinicID = @clinicID " + activeLimiter + " AND " + treatedLimiter + " AND SeDentalCareContract.CreationType = " + creationType.ToString() + " ");
            // The second statement returns the diagnoses of contracts passing the same clinic,
            // active, treated and creation-type filters, using an implicit inner join of contract
            // and message.
            ssel.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @clinicID " + activeLimiter + " AND " + treatedLimiter + " AND CreationType = " + creationType.ToString() + ") ");



            this.SelectString = ssel.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            // The contract rows and their diagnoses are mapped to two named tables, and
            // SetDataSetRelations3_V3 is called on them once they are loaded.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));

            this.CmdType = CommandType.Text;

            this.GetData();

            this.SetDataSetRelations3_V3();

            return DataSetToUse;
        }

        /// <summary>
        /// Check if subscription has production date, IE it is already sent to FK (set date in [OPUS2000].[dbo].[SeDentalCareContractMessage].[SubmitDate]).
        /// </summary>
        /// <param name="subscriptionId">
        /// Id of subscription to check
        /// </param>
        /// <returns>
        /// boolean true if the subscription has a submitdate, false otherwise
        /// </returns>
        public bool CheckIfSubscriptionIsSentToFk_V4(int subscriptionId)
        {
            // This check runs two queries in sequence on the same shared fields, resetting the
            // DataSet, parameters and mappings before each GetData.
            DataSetToUse = new System.Data.DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SubscriptionId", subscriptionId));
            tableMapArray = new ArrayList();
            // The first query reads the Contract_ID of the subscription with the given AbID from
            // Abonnement.
            SelectString = "SELECT Contract_ID FROM Abonnement WHERE AbID = @SubscriptionId";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "TmpTable"));

            this.CmdType = CommandType.Text;
            this.GetData();

            int seDentalContractId = 0;

            // An unknown subscription ID returns no row, and the method answers false without
            // running the second query.
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                // The first row's Contract_ID is passed through OpusConvertDBNull.NullToInt before
                // it is used as the contract parameter.
                seDentalContractId = OPUS.General.OpusConvertDBNull.NullToInt(DataSetToUse.Tables[0].Rows[0][0]);
            }
            else
            {
                return false;
            }
            DataSetToUse = new System.Data.DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractId", seDentalContractId));
            tableMapArray = new ArrayList();
            // The subscription counts as sent if any message of its contract has a SubmitDate,
            // whether or not that message is active.
            SelectString = "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractId AND SubmitDate IS NOT NULL";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "TmpTable"));

            this.CmdType = CommandType.Text;
            this.GetData();

            return DataSetToUse.Tables[0].Rows.Count > 0;
        }

        /// <summary>
        /// Check if subscription message has production date, IE it is already sent to FK (set date in [OPUS2000].[dbo].[SeDentalCareContractMessage].[SubmitDate]).
        /// </summary>
        /// <param name="subscriptionMessageId">
        /// Id of subscription message to check
        /// </param>
        /// <returns>
        /// boolean true if the subscription has a submitdate, false otherwise
        /// </returns>
        public bool CheckIfSubscriptionMessageIsSentToFk_V4(int subscriptionMessageId)
        {
            // This checks a single message rather than a whole contract, so one query is enough.
            DataSetToUse = new System.Data.DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractMessageId", subscriptionMessageId));
            tableMapArray = new ArrayList();
            SelectString = "SELECT SubmitDate FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageId";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "TmpTable"));

            this.CmdType = CommandType.Text;
            this.GetData();

            // The row-count test comes first, so Rows[0] is read only when the message exists. An
            // unknown ID or a NULL SubmitDate both yield false.
            return DataSetToUse.Tables[0].Rows.Count > 0 && DataSetToUse.Tables[0].Rows[0][0] != DBNull.Value;
        }

        /// <summary>
        /// This returns every message of the contract that cancels it or changes its end date,
        /// whether active or not.
        /// </summary>
        public DataSet GetCancelContractMessages(int seDentalCareContractId)
        {
            DataSetToUse = new System.Data.DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractId", seDentalCareContractId));
            tableMapArray = new ArrayList();
            // A message qualifies if it sets either CancelContract or ChangedEndDate, or both.
            SelectString = "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractId AND (CancelContract IS NOT NULL OR ChangedEndDate IS NOT NULL);";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            this.GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Fill the relations of a dataset.
        /// </summary>
        private void SetDataSetRelations_V3()
        {
            // Each table is keyed on a single column. The treatment keys include the negative
            // temporary values assigned by the callers, so they must already be non-NULL and
            // distinct.
            string[] colNamesSeClaimMessage = { "SeClaimMessageID" };
            string[] colNamesSeClaimMessageTreatments = { "SeClaimMessageTreatmentsID" };
            SetPrimaryKeyConstraint(this.DataSetToUse, "SeClaimMessage", colNamesSeClaimMessage);
            SetPrimaryKeyConstraint(this.DataSetToUse, "SeClaimMessageTreatments", colNamesSeClaimMessageTreatments);

            //Relation between SeClaimMessage & SeClaimMessageTreatments
            SetForeignKeyConstraint(this.DataSetToUse, "SeClaimMessage", "SeClaimMessageTreatments", "SeClaimMessageID", "SeClaimMessage_ID");
            // The relation is named "SeClaimMessageTreatments", so child rows can be fetched under
            // that name. "SeClaimMessagetreatments" resolves to the mapped table through the
            // case-insensitive table lookup.
            this.DataSetToUse.Tables["SeClaimMessage"].ChildRelations.Add("SeClaimMessageTreatments", this.DataSetToUse.Tables["SeClaimMessage"].Columns["SeClaimMessageID"], this.DataSetToUse.Tables["SeClaimMessagetreatments"].Columns["SeClaimMessage_ID"]);
        }
   }
}
