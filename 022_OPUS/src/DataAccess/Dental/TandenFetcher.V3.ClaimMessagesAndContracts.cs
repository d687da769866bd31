/*
 * Loads claim messages, response messages, payment specifications, dental care contracts and
 * invoice information into DataSets for one partial class of the dental fetcher. Each loading
 * method first resets the inherited fields DataSetToUse, selectParamsArrList and tableMapArray. It
 * then writes its SQL into SelectString, adds any parameters and maps result sets to table names,
 * sets CmdType, calls GetData and returns DataSetToUse. Because these fields belong to the
 * instance, one call's setup must finish before another method reuses them. The claim message
 * loaders give treatment lines not yet saved negative IDs and then call SetDataSetRelations_V3,
 * while the contract loaders call SetDataSetRelations2_V3.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Data.Common;
using OPUS.DataAccess.General;
using System.Data.SqlClient;
using System.Collections;
using OPUS.Main;
using System.Net.Mail;
using System.Net.Mime;

using log4net;


using System.Runtime.Caching;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFetcher : OPUSFetcher
    {
        
        //SeClaimMessage
        //retreives both claim message header and details for a ...
        public DataSet GetClaimMessageByRecordID_V3(List<int> recordID)
        { 
            // Joins the record IDs into the text used by every IN clause below; for [5, 9, 12] the
            // loop yields "5", then "5, 9", then "5, 9, 12". An empty list leaves the string
            // empty, and so leaves the IN lists empty too.
            String strIdList = "";

            for (int i = 0; i < recordID.Count; i++)
            {
                if (strIdList.Length == 0)
                {
                    strIdList = recordID[i].ToString();
                }
                else
                {
                    strIdList = strIdList + ", " + recordID[i].ToString();
                }
            }


            // Replaces the shared result, parameter and mapping state so nothing from an earlier
            // call on this fetcher is carried into this query.
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();


            // The first result set is the claim header, the UNION of two TOP 1 branches. One
            // builds a placeholder header with SeClaimMessageID -1 and default values from a
            // listed Journal row that no active claim-type-1 message holds yet. The other returns
            // an existing active claim-type-1 header that holds any listed record. So up to two
            // header rows can come back. Both branches must list the same number of columns in the
            // same order.
            String sqlB = "";
            //Sett inn en claimmessage for identifisert takstgangstrekk som ikke har noen en fra før
            sqlB += "(SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL as VarChar(50)) AS ClaimID, '' AS PatientID, ";
            sqlB += "CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 as ATBUsageCountVersion, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            sqlB += "CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, ";
            sqlB += "Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, null AS LateReason, null AS Notes, null AS LastTreatmentdate, ";
            // ClaimType is fixed at 1 in both branches, which matches the ClaimType = 1 filters
            // used to decide whether a record is already claimed.
            sqlB += "1 As ClaimType,CAST(NULL AS uniqueidentifier) AS RequestID,CAST(0 AS smallint) As PreAssessmentClaimStatus, -1 As Treated,null as OriginalClaimID,0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, ";
            sqlB += "null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, 0 as CorrectionType, 0 AS STBCause, 0 AS STBAmount, '' AS PreAssessmentReason, '' AS FKResponseCommentary  FROM Journal WHERE ID IN (" + strIdList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))) \n";
            //Bruk eksisterende SeClaimMessage for identifiserte takstgangstrekk som allerede har en SeClaimMessage
            sqlB += "UNION\n";
            // ClaimID is cast to VarChar(50) here so that its type lines up with the NULL
            // VarChar(50) column of the placeholder branch.
            sqlB += "(SELECT TOP 1 SeClaimMessageID, PatientActor_ID, Validated, ClinicID, Cast(ClaimID As VarChar(50)) As ClaimID, PatientID, \n";
            sqlB += "HighCostResetFlag, ProviderSocialInsuranceNo, ATBUsageCount, ATBUsageCountVersion, ATBAmount, TeethCount, UntreatedTeethCount, \n";
            sqlB += "Submitted, FKResponse,FKResponseMessage,CreatedDate, ValidatedDate, \n";
            sqlB += "FKResponseDate, SubmittedDate, ClaimAmount, ClaimAmountResult, OpusClaimAmountResult, LateReason, Notes, LastTreatmentdate, 1 As ClaimType, ";
            sqlB += "RequestID, PreAssessmentClaimStatus, Treated,OriginalClaimID,CorrectionAuto,CorrectionFKDR_ID,CorrectionPATDR_ID,CorrectionAmount,PaymentResponseMessage_ID,PaymentSpecificationNo, CorrectionType, STBCause, STBAmount, PreAssessmentReason, FKResponseCommentary ";
            sqlB += "FROM SeClaimMessage WHERE Active = 1  AND ClaimType = 1 AND SeClaimMessageID IN (SELECT SeClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + strIdList + ")))\n";
            // No separator other than this newline divides the two statements, so the batch
            // returns two result sets, which become "Table" and "Table1".
            sqlB += "\n";
            //Sett inn en claimmessagetreatment for identifisert takstgangstrekk som ikke har noen claimmessagetreatment fra før
            sqlB += "(SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(null as VarChar(2)) AS ValidationResult, CAST('   ' As VarChar(500)) AS ValidationResultComment, \n";
            sqlB += "ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS \n";
            sqlB += "AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else \n";
            sqlB += "ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, \n";
            sqlB += "CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(null As VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, \n";
            sqlB += "FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM Journal WHERE ID IN (" + strIdList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1)))\n";
            //GetClaimMessage on existing claimmessage for identified treatments that are partof an existing claimmessage
            sqlB += "UNION\n";
            // Stored lines of active claim-type-1 messages keep their own saved values. Journal is
            // LEFT JOINed only to supply Dato, Text, ReferencePrice, SubscriptionID, Fordeling and
            // Referral, so these are NULL when the Journal row is missing.
            sqlB += "(SELECT ID,Dato,SeClaimMessageTreatmentsID, SeClaimMessage_ID, ValidationResult, ValidationResultComment, \n";
            sqlB += "ItemID, SeClaimMessageTreatments.DiagnosisCode, TreatmentCode, AlternateTreatmentCode, Tooth, [Position], Jaw, TreatmentDate, Price, Record_ID, \n";
            sqlB += "PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], SubmitResult, SubmitResultComment, \n";
            sqlB += "FKHon2 AS ReferencePrice, PlannedTreatmentDate, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM SeClaimMessageTreatments \n";
            sqlB += "LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID\n";
            sqlB += "WHERE Record_ID IN (" + strIdList + ") AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))\n";
            // This ORDER BY sorts the whole union of treatment lines, first by TreatmentDate, then
            // by Dato, then by ID. New and stored lines are therefore interleaved by date.
            sqlB += " ORDER BY TreatmentDate,Dato,ID\n";

            SelectString = sqlB.ToString();

            // The first result set is named SeClaimMessage and the second
            // SeClaimMessageTreatments. The ID pass below and the relation setup look tables up by
            // these names.
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            // GetData fills DataSetToUse with the two mapped tables. Only after this do the
            // treatment rows exist for the ID pass.
            GetData();

            //setter manglende verdier i treatemnt der de ikke ble satt i spørring
            int nextIDValue = -1;

            // Each treatment row without an ID (new lines from Journal) is given a distinct
            // negative ID: -1, -2, -3 and so on, which cannot collide with positive database
            // identities. Stored lines keep the real IDs the query returned. The lookup uses
            // "SEClaimMessageTreatments", which DataSet table lookup matches without regard to
            // case.
            if (DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow dr in DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {

                    if (dr.IsNull("SeClaimMessageTreatmentsID"))
                    {
                        dr["SeClaimMessageTreatmentsID"] = nextIDValue;
                        nextIDValue--;
                    }

                }
            }

            // AcceptChanges commits the temporary negative IDs as the rows' current values, so
            // every row ends up Unchanged and the IDs are not reported as edits.
            DataSetToUse.AcceptChanges();
            //Henter ned datasettrelasjoner
            SetDataSetRelations_V3();
            return DataSetToUse;
        }

        //SeClaimMessage
        //retreives both claim message header and details for a ...
        public DataSet GetNewClaimMessageByRecordID_V3(List<int> recordID)
        {
            // Builds the same comma-separated ID list as GetClaimMessageByRecordID_V3, for example
            // "5, 9" for [5, 9].
            String strIdList = "";

            for (int i = 0; i < recordID.Count; i++)
            {
                if (strIdList.Length == 0)
                {
                    strIdList = recordID[i].ToString();
                }
                else
                {
                    strIdList = strIdList + ", " + recordID[i].ToString();
                }
            }






            // Resets the shared fetcher state before this query, as the other loaders do.
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();


            #region Get record for new SeClaimMessage
            String sqlB = "";

            // Returns only the "new message" side. A record counts as already claimed only if an
            // active claim-type-1 message with PreAssessmentClaimStatus = 0 holds it. Records held
            // only by messages with another status therefore come back here as new lines. This
            // header also differs from the other loader: ATBUsageCountVersion is 2,
            // OriginalClaimID is a VarChar column, and LateReason and Notes are empty strings.
            sqlB += " SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL AS VarChar(50)) AS ClaimID, '' AS PatientID, Cast(NULL AS VarChar(50)) AS OriginalClaimID, CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 AS ATBUsageCount, 2 AS ATBUsageCountVersion, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            sqlB += " CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, CAST('' As VarChar(500)) As LateReason, ";
            sqlB += " CAST('' As VarChar(500)) As Notes, CAST(null As DateTime) As LastTreatmentdate, 1 As ClaimType, CAST(NULL AS uniqueidentifier) AS RequestID, CAST(0 AS smallint) As PreAssessmentClaimStatus, 0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, ";
            sqlB += " 0 as CorrectionType, 0 As STBAmount, 0 As STBCause, '' AS PreAssessmentReason, '' as FKResponseCommentary FROM Journal WHERE ID IN (" + strIdList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";
            // The newline splits the batch into two statements, giving a header result set and a
            // treatment result set.
            sqlB += "\n";
            // ValidationResult and SubmitResult start as empty strings here, not NULL, and each
            // line also gets SubsidyType 0.
            sqlB += " SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST('' as VarChar(2)) AS ValidationResult, CAST('' As VarChar(500)) AS ValidationResultComment, ";
            sqlB += " ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS ";
            sqlB += " AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else ";
            sqlB += " ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, 0 AS SubsidyType, ";
            sqlB += " CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST('' as VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, ";
            // Referral comes before SubscriptionID in this column list, so the order of the
            // DataTable's columns differs from the one GetClaimMessageByRecordID_V3 builds.
            sqlB += " FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate, PriceType As Referral, coalesce(AID, 0) as SubscriptionID, Fordeling FROM Journal WHERE ID IN (" + strIdList + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";
            SelectString = sqlB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));



            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();


            //setter manglende verdier i treatemnt der de ikke ble satt i spørring

            int nextIDValue = -1;

            // Every treatment row here comes from Journal without a stored ID, so every row is
            // numbered with no null check. Three rows become -1, -2 and -3.
            if (DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow dr in DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {

                    dr["SeClaimMessageTreatmentsID"] = nextIDValue;
                    nextIDValue--;

                }
            }


            // Commits the assigned IDs so the returned rows are all Unchanged.
            DataSetToUse.AcceptChanges();
            #endregion




            //Henter ned datasettrelasjoner
            SetDataSetRelations_V3();
            return DataSetToUse;
        }


        /// <summary>
        /// Guid.Empty turns off the request filter, so this returns every unhandled message of the
        /// given type for the business.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V3(int businessID, FKResoponseType responseType)
        {
            return GetUnhandeledMessagesByBusinessID_V3(businessID, responseType, Guid.Empty);
        }

        /// <summary>
        /// Unhandled means Handled is 0 or NULL. The business filter is always applied, while the
        /// response-type and GUID filters are added only when a value is given.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V3(int businessID, FKResoponseType responseType, Guid requestID)
        {
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();

            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeFKResponseMessage ");
            buf.Append("WHERE (Handled = 0 OR Handled is null) AND Business_ID = " + businessID.ToString());

            // FKResoponseType.None means any response type.
            if (responseType != FKResoponseType.None)
            {
                // The enum is sent as its short value, so the stored ResponseType must use the
                // same numbering as FKResoponseType.
                buf.Append(" AND ResponseType = " + ((short)responseType).ToString());
            }
            if (requestID != Guid.Empty)
            {
                // Guid.ToString gives the hyphenated 32-digit form, which is placed in quotes and
                // compared with SeFKResponseMessageGUID.
                buf.Append(" AND SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            }
            SelectString = buf.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFKResponseMessage"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        //hanterer flere response typer 
        public DataSet GetUnhandeledMessagesByBusinessID_V3(int businessID, List<FKResoponseType> responseType)
        {
            // Guid.Empty again means the request ID is not filtered.
            return GetUnhandeledMessagesByBusinessID_V3(businessID, responseType, Guid.Empty);
        }

        //hanterer flere response typer 
        public DataSet GetUnhandeledMessagesByBusinessID_V3(int businessID, List<FKResoponseType> responseType, Guid requestID)
        {
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            StringBuilder typeBuf = new StringBuilder();

            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeFKResponseMessage ");
            buf.Append("WHERE (Handled = 0 OR Handled is null) AND Business_ID = " + businessID.ToString());


            // Builds the IN list from the enum values as shorts; types with values 1 and 3 give
            // "1,3".
            for (int count = 0; count < responseType.Count; count++)
            {
                if (typeBuf.Length > 0)
                {
                    typeBuf.Append("," + ((short)responseType[count]).ToString());
                }
                else
                {
                    // Appending the short directly writes the same digits that ToString would.
                    typeBuf.Append((short)responseType[count]);
                }
            }

            // An empty list adds no ResponseType condition, so all types match. None inside the
            // list is not treated as "any" here: its value is added to the IN list like any other
            // type.
            if (typeBuf.Length > 0)
            {
                buf.Append(" AND ResponseType in(" + typeBuf.ToString() + ")");
            }
            if (requestID != Guid.Empty)
            {
                buf.Append(" AND SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            }
            SelectString = buf.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFKResponseMessage"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        //Browse the payments by guid
        public DataSet GetPaymentSpecificationByRequestID_V3(Guid requestID)
        {
            // Reads by request GUID without a Handled filter, so a message already marked handled
            // is still returned.
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();

            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeFKResponseMessage ");
            buf.Append("WHERE SeFKResponseMessageGUID = '" + requestID.ToString() + "'");

            SelectString = buf.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFKResponseMessage"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        //Browse the payments by id
        public DataSet GetPaymentSpecificationByMessageID_V3(int SeFKResponseMessageID)
        {
            // Looks up a single response message by its numeric key, again ignoring Handled.
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();

            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeFKResponseMessage ");
            buf.Append("WHERE SeFKResponseMessageID = " + SeFKResponseMessageID.ToString());

            SelectString = buf.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFKResponseMessage"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Counts unhandled response messages for every business, since there is no Business_ID
        /// condition. None means all response types.
        /// </summary>
        public int GetUnhandledMessagesCount_V3(FKResoponseType responseType)
        {
            short filter = (short)responseType;

            string statement = "WHERE (Handled = 0 OR Handled is null) ";
            if (responseType != FKResoponseType.None)
            {
                statement = statement + "AND ResponseType = " + filter.ToString();
            }

            CmdType = CommandType.Text;
            
            object result = ExecuteSQLScalar("SELECT COUNT(*) FROM SeFKResponseMessage " + statement);

            // COUNT(*) normally arrives as an int; any other result type is reported as 0.
            if (result.GetType() == typeof(int))
            {
                return (int)result;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Counts earlier claims for one clinic and patient. It counts only active messages with
        /// PreAssessmentClaimStatus = 0 created strictly before the given moment.
        /// </summary>
        public int CountPreviousClaims_V3(Int32 ClinicID, String PatientID, DateTime date, Boolean onlyNonSubmitted)
        {
            //Renser fnr for bindestrek
            PatientID = PatientID.Replace("-", "");

            //Generator en streng for angivelse av datoen over i claimet
            String strTime = date.Year.ToString() + "-" + date.Month.ToString("00") + "-" + date.Day.ToString("00") + " " + date.Hour.ToString("00") + ":" + date.Minute.ToString("00") + ":" + date.Second.ToString("00");


            // strTime is built from its parts as year-month-day hours:minutes:seconds, each part
            // after the year padded to two digits. This keeps the literal independent of culture
            // formatting. Apostrophes in PatientID are doubled before it is quoted.
            String sql = "SELECT COUNT(*) FROM SeClaimMessage WHERE ClinicID = " + ClinicID.ToString() + " AND PatientID = '" + PatientID.Replace("'", "''") + "' AND CreatedDate < '" + strTime + "' AND Active = 1  AND PreAssessmentClaimStatus = 0 ";
            // With onlyNonSubmitted set, claims that already have a SubmittedDate are left out of
            // the count.
            if (onlyNonSubmitted)
                sql += " AND SubmittedDate is null ";


            CmdType = CommandType.Text;

            object retVal = ExecuteSQLScalar(sql);

            // Any result that is not an int is reported as 0, as in GetUnhandledMessagesCount_V3.
            if (retVal.GetType() == typeof(int))
            {
                return (int)retVal;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Loads one examination form by ID into a table named ExaminationForm.
        /// </summary>
        public DataSet GetDentalExaminationById_V3(int ExaminationID)
        {
            DataSetToUse = new DataSet();
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();

            SelectString = "SELECT * FROM ExaminationForm WHERE ExaminationFormID = " + ExaminationID.ToString();


            tableMapArray.Add(new DataTableMapping("Table", "ExaminationForm"));


            //Kaller opp utføring av spørring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetSeDentalCareContractByID_V3(int ID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            this.selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@SeDentalCareContractID", ID));
            tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID \n");
            buf.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");


            buf.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");

            this.SelectString = buf.ToString();


            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations2_V3();
            return this.DataSetToUse;
        }

        /// <summary>
        /// The patient ID is passed as a parameter, while the creation type is inlined as its int
        /// value. Each subquery repeats the same patient and type filter, so the diagnosis and
        /// message rows belong only to the contracts in the first table.
        /// </summary>
        public DataSet GetSeDentalCareContractByPatientID_V3(int patientID, DentalCareContractCreationType type)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            this.selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@PatientActor_ID", patientID));
            tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + " ");
            buf.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");
            buf.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");

            this.SelectString = buf.ToString();


            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations2_V3();
            return this.DataSetToUse;
        }

        public DataSet GetSeDentalCareContractByBusiness_V3(int BusinessID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            this.selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));
            tableMapArray = new ArrayList();
            // Returns contracts that are active with FKResponse 0, plus diagnoses of the
            // business's active contracts. No message table is loaded here, unlike the ID and
            // patient loaders.
            buf.Append("SELECT * FROM SeDentalCareContract WHERE Active = 1 AND FKResponse = 0 AND BusinessID = @BusinessID \n");
            buf.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID IN (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE SeDentalCareContract.Active = 1 AND BusinessID = @BusinessID) \n");

            this.SelectString = buf.ToString();


            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));


            this.CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations2_V3();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Finds other businesses whose ClinicNO equals clinicID, leaving out BusinessID itself. A
        /// non-empty Business table means the clinic number is already in use elsewhere. A null
        /// clinicID is searched as an empty string.
        /// </summary>
        public virtual DataSet CheckUniqueBusinessClinicID_V3(String clinicID, int BusinessID)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@ClinicID", clinicID ?? ""));

			SelectString = "SELECT MainActor.ActorID, Companyname FROM BusinessActor, MainActor WHERE BusinessActor.ActorID = MainActor.ActorID AND ClinicNO = @ClinicID AND NOT MainActor.ActorID = " + BusinessID;
			DataSetToUse = new DataSet();

			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Business"));

			UpdRowSource = UpdateRowSource.FirstReturnedRecord;

			//Kaller opp utføring av spørring
			CmdType = CommandType.Text;
			GetData();

			return DataSetToUse;
		}
        
        /// <summary>
        /// Loads a business's predefined contracts and their diagnoses. It then adds primary keys,
        /// a foreign key and a named relation so child rows can be reached from each contract.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V3(int businessID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessActor_ID", businessID));

            tableMapArray = new ArrayList();

            buf.Append("SELECT * FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID \n");
            buf.Append("SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContract_ID IN(SELECT SePreDefDentalContractID FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID )\n");

            SelectString = buf.ToString();

            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "SePreDefDentalContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SePreDefDentalContractDiagnosis"));

            //utføring
            CmdType = CommandType.Text;
            GetData();

            //Datasettrelasjoner
            SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContractDiagnosis", "SePreDefDentalContractDiagnosisID", true, -1, -1);
            SetForeignKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractDiagnosis", "SePreDefDentalContractID", "SePreDefDentalContract_ID");
            // This relation links SePreDefDentalContractID to SePreDefDentalContract_ID under the
            // name "SePreDefDentalContractDiagnosis", so it can be used with GetChildRows.
            DataSetToUse.Tables["SePreDefDentalContract"].ChildRelations.Add("SePreDefDentalContractDiagnosis", DataSetToUse.Tables["SePreDefDentalContract"].Columns["SePreDefDentalContractID"], DataSetToUse.Tables["SePreDefDentalContractDiagnosis"].Columns["SePreDefDentalContract_ID"]);



            return DataSetToUse;
        }

        /// <summary>
        /// Finds contract information by contract ID or by message RfrID. An empty ID list returns
        /// an empty DataSet with no tables and no query run.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V3(int fkActorID, List<String> ID)
        {
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder("");
            StringBuilder sql = new StringBuilder();
            this.selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@FKActorID", fkActorID));

            tableMapArray = new ArrayList();

            if (ID.Count > 0)
            {
                // Each ID gets its own parameter, @ID0, @ID1 and so on; three IDs give the
                // placeholder list "@ID0,@ID1,@ID2". A null entry is sent as an empty string.
                buf.Append("@ID0");
                selectParamsArrList.Add(new SqlParameter("@ID0", ID[0] ?? ""));
            }
            else
            {
                return DataSetToUse;
            }

            for (int count = 1; count < ID.Count; count++)
            {
                buf.Append(",@ID" + count.ToString());
                selectParamsArrList.Add(new SqlParameter("@ID" + count.ToString(), ID[count] ?? ""));
            }

            // OpusClaimAmountResult adds ATBDemandAmount and STBAmount, counting a NULL as 0.00;
            // 500.00 and NULL give 500.00.
            sql.Append("SELECT SeDentalCareContractID, DentalCareContractID, ContractPrice, StartDate, Enddate, MainActor.ActorID, Firstname, LastName, DisplayedPersonalNo, CustomerNo, AbDato, SeDentalCareContractMessage.RfrID, (coalesce(SeDentalCareContractMessage.ATBDemandAmount, 0.00) + coalesce(SeDentalCareContractMessage.STBAmount, 0.00)) as OpusClaimAmountResult ");
            sql.Append("FROM SeDentalCareContract, MainActor, CustomerActor, Abonnement, SeDentalCareContractMessage ");
            // These are inner joins, so a contract appears only when it has a customer, a
            // subscription row and at least one message. It appears once for each message and
            // subscription pair, and the same placeholder list is tested against both
            // DentalCareContractID and RfrID.
            sql.Append("WHERE PatientActor_ID = MainActor.ActorID AND PatientActor_ID = CustomerActor.ActorID AND Abonnement.Contract_ID = SeDentalCareContractID AND SeDentalCareContractMessage.SeDentalCareContract_ID = SeDentalCareContract.SeDentalCareContractID AND (DentalCareContractID in(" + buf.ToString() + ") OR SeDentalCareContractMessage.RfrID  in(" + buf.ToString() + "))  ");
            SelectString = sql.ToString();

            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalcareContractInfo"));

            //utføring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        
        public DataSet GetClaimInvoiceInfoByID_V3(int fkActorID, List<String> claims)
        {
            DataSetToUse = new DataSet();
            StringBuilder buf = new StringBuilder("");
            StringBuilder sql = new StringBuilder();
            this.selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@FKActorID", fkActorID));

            tableMapArray = new ArrayList();

            if (claims.Count > 0)
            {
                buf.Append("@Claim0");
                selectParamsArrList.Add(new SqlParameter("@Claim0", claims[0] ?? ""));
            }
            else
            {
                return DataSetToUse;
            }

            for (int count = 1; count < claims.Count; count++)
            {
                buf.Append(",@Claim" + count.ToString());
                selectParamsArrList.Add(new SqlParameter("@Claim" + count.ToString(), claims[count] ?? ""));
            }
            // The first result set starts from Journal invoice rows for @FKActorID that have no
            // TVRID. It links them through a shared FaktID to a second Journal row whose TVRID
            // points at the claim message, then adds the patient's names and customer number.
            sql.Append("SELECT Journal.FaktID, Journal.Dato,Journal.Tekst,SeClaimMessage.ClaimID,SEClaimMessage.CreatedDate,MainActor.ActorID,MainActor.FirstName,MainActor.LastName,MainActor.DisplayedPersonalNo,CustomerActor.CustomerNo, ");
            sql.Append("SeClaimMessage.ClaimAmountResult,SeClaimMessage.OpusClaimAmountResult ");
            sql.Append("FROM  SeClaimMessage INNER JOIN ");
            sql.Append("Journal AS Journal_1 ON SeClaimMessage.SeClaimMessageID = Journal_1.TVRID INNER JOIN ");
            sql.Append("CustomerActor ON SeClaimMessage.PatientActor_ID = CustomerActor.ActorID INNER JOIN ");
            sql.Append("MainActor ON CustomerActor.ActorID = MainActor.ActorID RIGHT OUTER JOIN ");
            sql.Append("Journal ON Journal_1.FaktID = Journal.FaktID ");
            sql.Append("WHERE  (Journal.Kode = 22000) AND (Journal.PID = @FKActorID) AND (Journal.InsuranceSystem = 200807) AND (Journal.TVRID IS NULL) AND (NOT (Journal_1.TVRID IS NULL)) ");
            sql.Append("AND SeClaimMessage.ClaimID in(" + buf.ToString() + ")\n");

            // The second result set lists the matching claim messages whether active or not. Its
            // NULL faktID, Dato and Tekst columns give it column names like those of the first
            // set.
            sql.Append("SELECT SEClaimMessageID, ClaimID, ClaimAmountResult, OpusClaimAmountResult, PatientActor_ID As ActorID, FirstName, LastName, DisplayedPersonalNo, CustomerNo, CreatedDate, SEClaimMessage.Active, null As faktID, null As Dato, null As Tekst ");
            sql.Append("FROM SeClaimMessage, CustomerActor, MainActor ");
            sql.Append("WHERE SEClaimMEssage.PatientActor_ID = CustomerActor.ActorID AND SEClaimMEssage.PatientActor_ID = MainActor.ActorID AND ClaimID IN(" + buf.ToString() + ")");
            SelectString = sql.ToString();

            //table mappings
            tableMapArray.Add(new DataTableMapping("Table", "ClaimInvoiceInfo"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessage"));

            //utføring
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }
    }
}
