/*
 * Loads dental claim messages and their treatment lines, dental care contracts, response messages
 * and examination forms from SQL Server into DataSets for TandenFetcher. Most methods follow the
 * same sequence on inherited instance fields: replace DataSetToUse, the parameter list and the
 * table-mapping list, then set SelectString and CmdType, then call GetData, and finally read the
 * mapped tables from DataSetToUse. Because this state lives in fields, each query's setup must be
 * finished by its own GetData call before another query starts on the same object. Multi-statement
 * batches map their result sets by position ("Table", "Table1", "Table2") to named tables, and
 * several methods then link those tables through a SetDataSetRelations variant. The two counting
 * methods use ExecuteSQLScalar instead and turn any non-Int32 result into 0.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Data;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using OPUS.Main;
using OPUS.DataAccess.Dental;
using log4net;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// Returns the FaktID of the first Journal row whose refTBID equals the given
        /// response-message ID and that also matches the fixed insuranceSystem and Kode filters.
        /// The query has no ORDER BY, so when several rows match, the row that is used is whichever
        /// one the server returns first.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V2(int SeFKResponseMessageID)
        {
            // -1 is returned when no row matches.
            int fktID = -1;
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            // The parameter name must match the @SeFKResponseMessageID placeholder in the SQL
            // below.
            this.selectParamsArrList.Add(new SqlParameter("@SeFKResponseMessageID", SeFKResponseMessageID));

            this.tableMapArray = new System.Collections.ArrayList();

            // The FaktID is not null filter means the parse below never sees a DBNull value.
            upsc.Append("SELECT ID, FaktID FROM Journal WHERE insuranceSystem = 200807 AND Kode = 22000 AND FaktID is not null AND refTBID = @SeFKResponseMessageID");



            this.SelectString = upsc.ToString();
            // ADO.NET names the first result set "Table", and this mapping renames it to
            // "Journal", which is the name the Rows lookup below uses.
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));

            this.CmdType = CommandType.Text;
            this.GetData();
            if (this.DataSetToUse.Tables["Journal"].Rows.Count > 0)
            {
                // The value is parsed from its string form, so any FaktID type whose ToString
                // gives integer text is accepted.
                fktID = int.Parse(this.DataSetToUse.Tables["Journal"].Rows[0]["FaktID"].ToString());
            }
            
            return fktID;
        }



        /// <summary>
        /// Returns two tables for one clinic: active claims with Treated below 1, and the treatment
        /// lines of those same claims.
        /// </summary>
        public DataSet GetUnHandledClaimMessageByClinicID_V2(string clinicID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));


            this.tableMapArray = new System.Collections.ArrayList();
            // LEFT JOIN keeps claims that have no matching MainActor row; those rows get null
            // Firstname, lastname and DisplayedPersonalNo. The trailing newline ends this
            // statement so that the next one produces a second result set.
            upsc.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            
            // The sub-select repeats the Active, Treated and ClinicID filters of the first
            // statement, so the child table holds lines only for claims that are in the first
            // table. If either filter changes, change both. ReferencePrice is null where Record_ID
            // has no Journal row.
            upsc.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");



            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;
            this.GetData();

            // Relations are added after the fill because they need both mapped tables to exist
            // under their names.
            this.SetDataSetRelations_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns a clinic's contracts joined with their messages, the diagnosis rows that have no
        /// contract, and the messages as a separate table, all limited to the given Treated values.
        /// </summary>
        public System.Data.DataSet GetDentalCareContractsByClinicID_V2(string clinicID, List<Int16> treated)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            StringBuilder treatedbuild = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));


            this.tableMapArray = new System.Collections.ArrayList();


            // Builds a comma-separated list from the treated values. For example, [0, 2] gives
            // "0", then ",2", which makes "0,2". An empty list leaves the text empty, and "Treated
            // in()" is not valid T-SQL, so callers must pass at least one value.
            for (int i = 0; i < treated.Count; i++)
            {
                if (treatedbuild.ToString() != "")
                {
                    treatedbuild.Append(",");
                }
                treatedbuild.Append(treated[i]);
            }





            // The comma join with the ID equality acts as an inner join. A contract that has no
            // message with a listed Treated value is left out, and a contract with several
            // matching messages appears once per message, with the columns of both tables.
            upsc.Append("SELECT * FROM SeDentalCareContract, SeDentalCareContractMessage WHERE " +
                "SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @ClinicID AND Treated in(" + treatedbuild.ToString() + ") ");
            // Selects only diagnosis rows that are linked to no contract.
            upsc.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID is null ");
            // Returns the same messages as the join above, this time as their own table so they
            // can be related to the contracts.
            upsc.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE " +
                "ClinicID = @clinicID) AND Treated in(" + treatedbuild.ToString() + ") ");

            this.SelectString = upsc.ToString();
            
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            this.GetData();

            // Uses SetDataSetRelations4_V2, which expects the three table names mapped just above.
            this.SetDataSetRelations4_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns the ID and ClinicID of the patient's contracts that have no clinic and
        /// CreationType 2. Only one table is returned, and no relations are set.
        /// </summary>
        public System.Data.DataSet GetExternalClinicContractsByPatientID(int actorID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));


            this.tableMapArray = new System.Collections.ArrayList();

            upsc.Append("SELECT SeDentalcareContractID, ClinicID FROM SeDentalCareContract WHERE PatientActor_ID = @ActorID AND ClinicID is null AND CreationType = 2");


            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));

            this.CmdType = CommandType.Text;
            this.GetData();
            
            return this.DataSetToUse;
        }


        /// <summary>
        /// Returns one claim header and its treatment lines, each line carrying file-item figures
        /// and the Journal reference price and text.
        /// </summary>
        public DataSet GetClaimMessageByID_V2(int ID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@SeClaimMessageID", ID));


            this.tableMapArray = new System.Collections.ArrayList();

            upsc.Append("SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID \n");
            upsc.Append("SELECT *, ");
            // For each treatment, this gets the highest status and the number of file items whose
            // SeClaimMessage_SeClaimMessageID equals the treatment's claim ID. With no file items,
            // the status is NULL and the count is 0.
            upsc.Append("(select MAX(Status) from SeClaimMessageFileItems where ");
            // The subqueries correlate on the claim ID, not on the treatment row, so every line of
            // one claim carries the same FileItemStatus and FileItemCount.
            upsc.Append("SeClaimMessageFileItems.SeClaimMessage_SeClaimMessageID = ");
            upsc.Append("SeClaimMessageTreatments.SeClaimMessage_ID) as FileItemStatus,");
            upsc.Append("(select COUNT(*) from SeClaimMessageFileItems where ");
            upsc.Append("SeClaimMessageFileItems.SeClaimMessage_SeClaimMessageID = ");
            upsc.Append("SeClaimMessageTreatments.SeClaimMessage_ID) as FileItemCount, ");
            // LEFT JOIN keeps treatment lines whose Record_ID has no Journal row; their
            // ReferencePrice and Text are null.
            upsc.Append("FKHon2 AS ReferencePrice, Tekst AS [Text] FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID = @SeClaimMessageID ORDER BY TreatmentDate\n");

            



            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;
            this.GetData();

            // Both tables must be filled before SetDataSetRelations_V2 links them.
            this.SetDataSetRelations_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns the claim that covers the given Journal records, and their treatment lines.
        /// Records not yet on an active ClaimType 1 claim appear as new lines under a placeholder
        /// claim whose ID is -1.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V2(List<int> recordID)
        {
            string inlist = "";
            // Joins the IDs with ", ". For example, [5, 9] gives "5, 9". An empty list produces
            // "IN ()", which SQL Server rejects.
            for (int i = 0; i < recordID.Count; i++)
            {
                if (inlist.Length == 0)
                {
                    inlist = recordID[i].ToString();
                }
                else
                {
                    inlist = inlist + ", " + recordID[i].ToString();
                }
            }
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();

            string upsc2 = "";
            // The placeholder claim row is produced only when at least one of the records is not
            // on an active ClaimType 1 claim. It takes PatientActor_ID from the Journal PID and
            // fills the other columns with fixed defaults, including Treated -1. The casts give
            // each column the type its partner column in the UNION needs.
            upsc2 += "(SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL as VarChar(50)) AS ClaimID, '' AS PatientID, " +
                "CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, " +
                "CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, " +
                "Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, null AS LateReason, null AS Notes, null AS LastTreatmentdate, " +
                "1 As ClaimType,CAST(NULL AS uniqueidentifier) AS RequestID,CAST(0 AS smallint) As PreAssessmentClaimStatus, -1 As Treated,null as OriginalClaimID,0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, " +
                "null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, 0 as CorrectionType FROM Journal WHERE ID IN (" + inlist +
                ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))) \n";
            // UNION matches columns by position, so the two selects must list the same columns in
            // the same order. It also removes rows that are exact duplicates. Each side is TOP 1
            // with no ORDER BY.
            upsc2 += "UNION\n";
            upsc2 += "(SELECT TOP 1 SeClaimMessageID, PatientActor_ID, Validated, ClinicID, Cast(ClaimID As VarChar(50)) As ClaimID, PatientID, \n";
            upsc2 += "HighCostResetFlag, ProviderSocialInsuranceNo, ATBUsageCount, ATBAmount, TeethCount, UntreatedTeethCount, \n";
            upsc2 += "Submitted, FKResponse,FKResponseMessage,CreatedDate, ValidatedDate, \n";
            // Returns the first active ClaimType 1 claim that contains any of the records, so if
            // the records are spread over several claims, only one of those claims is loaded.
            upsc2 += "FKResponseDate, SubmittedDate, ClaimAmount, ClaimAmountResult, OpusClaimAmountResult, LateReason, Notes, LastTreatmentdate, 1 As ClaimType, " +
                "RequestID, PreAssessmentClaimStatus, Treated,OriginalClaimID,CorrectionAuto,CorrectionFKDR_ID,CorrectionPATDR_ID,CorrectionAmount,PaymentResponseMessage_ID,PaymentSpecificationNo, CorrectionType " +
                "FROM SeClaimMessage WHERE Active = 1  AND ClaimType = 1 AND SeClaimMessageID IN (SELECT SeClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + inlist + ")))\n";
            // The blank line ends the first statement, and the next parenthesised query becomes
            // the second result set, "Table1".
            upsc2 += "\n";
            // Shapes each uncovered Journal row as a treatment line with a null line ID and
            // SeClaimMessage_ID -1, so the line hangs under the placeholder claim.
            upsc2 += "(SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(null as VarChar(2)) AS ValidationResult, CAST('   ' As VarChar(500)) AS ValidationResultComment, \n";
            // A TakstIDRef of 0 or null becomes an empty AlternateTreatmentCode. A null Tann
            // becomes 'NA', an empty or null ToothPosition becomes 'NA', and TreatmentDate falls
            // back to Dato when BehDato is null.
            upsc2 += "ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS \n";
            upsc2 += "AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else \n";
            upsc2 += "ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, \n";
            upsc2 += "CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(null As VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, \n";
            upsc2 += "FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate FROM Journal WHERE ID IN (" + inlist +
                ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1)))\n";
            upsc2 += "UNION\n";
            // Existing lines keep their stored values, taken from SeClaimMessageTreatments, with
            // Journal supplying Dato, Text and ReferencePrice.
            upsc2 += "(SELECT ID,Dato,SeClaimMessageTreatmentsID, SeClaimMessage_ID, ValidationResult, ValidationResultComment, \n";
            upsc2 += "ItemID, SeClaimMessageTreatments.DiagnosisCode, TreatmentCode, AlternateTreatmentCode, Tooth, [Position], Jaw, TreatmentDate, Price, Record_ID, \n";
            upsc2 += "PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], SubmitResult, SubmitResultComment, \n";
            upsc2 += "FKHon2 AS ReferencePrice, PlannedTreatmentDate FROM SeClaimMessageTreatments \n";
            upsc2 += "LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID\n";
            upsc2 += "WHERE Record_ID IN (" + inlist + ") AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1))\n";
            // This ORDER BY applies to the whole union, so new and existing lines are interleaved
            // by date and then by ID.
            upsc2 += " ORDER BY TreatmentDate,Dato,ID\n";
            this.SelectString = upsc2;

           


            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;
            this.GetData();
            int minus = -1;
            // The table is mapped as "SeClaimMessageTreatments". DataTableCollection finds it
            // under this spelling because the lookup ignores case when only one table matches.
            if (this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow row in this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // Only the new lines have a null ID. They get distinct negative IDs in row
                    // order, -1, -2, -3 and so on, so each line has a unique key before the
                    // relations are set. Stored lines keep their positive IDs.
                    if (row.IsNull("SeClaimMessageTreatmentsID"))
                    {
                        row["SeClaimMessageTreatmentsID"] = minus;
                        minus--;
                    }
                }
            }
            // AcceptChanges marks the assigned IDs as original values, so the rows are Unchanged
            // rather than Modified.
            this.DataSetToUse.AcceptChanges();
            this.SetDataSetRelations_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Like GetClaimMessageByRecordID_V2, but returns only the new placeholder claim and new
        /// lines, with no stored claim. Records count as taken only when their active ClaimType 1
        /// claim has PreAssessmentClaimStatus 0.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID_V2(List<int> recordID)
        {
            string inlist = "";
            // Joins the IDs with ", ". An empty list produces "IN ()", which SQL Server rejects.
            for (int i = 0; i < recordID.Count; i++)
            {
                if (inlist.Length == 0)
                {
                    inlist = recordID[i].ToString();
                }
                else
                {
                    inlist = inlist + ", " + recordID[i].ToString();
                }
            }
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();

            string queryString = "";
            // The placeholder row exists only when at least one record qualifies. Otherwise the
            // claim table and the treatment table are both empty.
            queryString += " SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL AS VarChar(50)) AS ClaimID, '' AS PatientID, Cast(NULL AS VarChar(50)) AS OriginalClaimID, CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 As ATBAmount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            queryString += " CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, CAST('' As VarChar(500)) As LateReason, ";
            queryString += " CAST('' As VarChar(500)) As Notes, CAST(null As DateTime) As LastTreatmentdate, 1 As ClaimType, CAST(NULL AS uniqueidentifier) AS RequestID, CAST(0 AS smallint) As PreAssessmentClaimStatus, 0 as CorrectionAuto,null as CorrectionFKDR_ID,null as CorrectionPATDR_ID,null as CorrectionAmount, null as PaymentResponseMessage_ID,null as PaymentSpecificationNo, ";
            queryString += " 0 as CorrectionType FROM Journal WHERE ID IN (" + inlist + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";
            // The newline splits the batch into two statements, which become the "Table" and
            // "Table1" result sets.
            queryString += "\n";
            queryString += " SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST('' as VarChar(2)) AS ValidationResult, CAST('' As VarChar(500)) AS ValidationResultComment, ";
            queryString += " ID as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS ";
            queryString += " AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else ";
            queryString += " ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, ";
            queryString += " CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST('' as VarChar(2)) AS SubmitResult, '' AS SubmitResultComment, ";
            queryString += " FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate FROM Journal WHERE ID IN (" + inlist + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND ClaimType = 1 AND PreAssessmentClaimStatus = 0)) ";

            this.SelectString = queryString;
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            this.CmdType = CommandType.Text;
            this.GetData();
            int minus = -1;
            // "SEClaimMessageTreatments" finds the mapped table because the lookup ignores case
            // when only one table matches.
            if (this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow row in this.DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // Every line returned here is new, so each one is numbered. Three lines get
                    // -1, -2 and -3 in the order the server returns them.
                    row["SeClaimMessageTreatmentsID"] = minus;
                    minus--;
                }
            }
            // Marks the assigned IDs as original values so the rows are not reported as modified.
            this.DataSetToUse.AcceptChanges();
            this.SetDataSetRelations_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Guid.Empty tells the full overload not to filter on the request GUID.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V2(int businessID, FKResoponseType responseType)
        {
            return this.GetUnhandeledMessagesByBusinessID_V2(businessID, responseType, System.Guid.Empty);
        }

        /// <summary>
        /// Returns response messages of one business whose Handled is 0 or null.
        /// FKResoponseType.None skips the type filter, and Guid.Empty skips the GUID filter.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V2(int businessID, FKResoponseType responseType, System.Guid requestID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();


            upsc.Append("SELECT * FROM SeFKResponseMessage ");
            upsc.Append("WHERE (Handled = 0 OR Handled is null) AND Business_ID = " + businessID.ToString());
            if (responseType != FKResoponseType.None)
            {
                // The enum is written into the SQL as its short value.
                upsc.Append(" AND ResponseType = " + ((short)responseType).ToString());
            }
            if (requestID != System.Guid.Empty)
            {
                // Guid.ToString() gives the hyphenated 32-digit form, which is compared as a
                // quoted string.
                upsc.Append(" AND SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            }

            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));


            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Guid.Empty tells the full overload not to filter on the request GUID.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V2(int businessID, List<FKResoponseType> responseType)
        {
            return this.GetUnhandeledMessagesByBusinessID_V2(businessID, responseType, System.Guid.Empty);
        }

        /// <summary>
        /// List form of the query above. An empty list adds no type filter, which gives the same
        /// rows as passing None to the single-type overload.
        /// </summary>
        public DataSet GetUnhandeledMessagesByBusinessID_V2(int businessID, List<FKResoponseType> responseType, System.Guid requestID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            StringBuilder resptype = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();


            upsc.Append("SELECT * FROM SeFKResponseMessage ");
            upsc.Append("WHERE (Handled = 0 OR Handled is null) AND Business_ID = " + businessID.ToString());
            // Joins the short values with commas. For example, types whose values are 1 and 3 give
            // "in(1,3)".
            for (int i = 0; i < responseType.Count; i++)
            {
                if (resptype.Length > 0)
                {
                    resptype.Append("," + ((short)responseType[i]).ToString());
                }
                else
                {
                    // Appending the short writes the same numeric text that the other branch
                    // writes.
                    resptype.Append((short)responseType[i]);
                }
            }
            if (resptype.Length > 0)
            {
                upsc.Append(" AND ResponseType in(" + resptype.ToString() + ")");
            }
            if (requestID != System.Guid.Empty)
            {
                upsc.Append(" AND SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            }

            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));


            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns every response message with this GUID, handled or not.
        /// </summary>
        public DataSet GetPaymentSpecificationByRequestID_V2(System.Guid requestID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();


            upsc.Append("SELECT * FROM SeFKResponseMessage ");
            upsc.Append("WHERE SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            

            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));


            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns the response message with this ID, handled or not. If no row matches, the table
        /// is empty.
        /// </summary>
        public DataSet GetPaymentSpecificationByMessageID_V2(int SeFKResponseMessageID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();


            upsc.Append("SELECT * FROM SeFKResponseMessage ");
            upsc.Append("WHERE SeFKResponseMessageID = " + SeFKResponseMessageID.ToString());


            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));


            this.CmdType = CommandType.Text;
            this.GetData();


            return this.DataSetToUse;
        }

        /// <summary>
        /// Counts unhandled response messages across all businesses, optionally limited to one
        /// response type.
        /// </summary>
        public int GetUnhandledMessagesCount_V2(FKResoponseType responseType)
        {
            short respType = (short)responseType;
            
            string strWhere = "WHERE (Handled = 0 OR Handled is null) ";
            // None counts unhandled messages of every response type.
            if (responseType != FKResoponseType.None)
                strWhere = strWhere + "AND ResponseType = " + respType.ToString();

            this.CmdType = CommandType.Text;
            object count = this.ExecuteSQLScalar("SELECT COUNT(*) FROM SeFKResponseMessage " + strWhere);
            // COUNT(*) yields an Int32, and any other scalar type yields 0.
            if (count.GetType() == typeof(Int32))
                return (int)count;
            else
                return 0;
        }

        /// <summary>
        /// Counts the active claims with PreAssessmentClaimStatus 0 for the clinic and patient that
        /// were created strictly before the given moment. Optionally it counts only those not yet
        /// submitted.
        /// </summary>
        public int CountPreviousClaims_V2(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            // Dashes are removed, so "12-34" is matched as "1234". A null PatientID throws here.
            PatientID = PatientID.Replace("-", "");
            // Formats the moment as year-month-day hour:minute:second with zero padding and drops
            // the milliseconds. With a moment of 10:00:00.700, a claim created at 10:00:00.300 is
            // not counted, because the comparison uses 10:00:00.
            string dateString = date.Year.ToString() + "-" + date.Month.ToString("00") + "-" + date.Day.ToString("00") + " " + date.Hour.ToString("00") + ":" + date.Minute.ToString("00") + ":" + date.Second.ToString("00");
            // Doubling any single quotes keeps the PatientID inside its string literal.
            string sql = "SELECT COUNT(*) FROM SeClaimMessage WHERE ClinicID = " + ClinicID.ToString() + " AND PatientID = '" + PatientID.Replace("'", "''") + "' AND CreatedDate < '" + dateString + "' AND Active = 1  AND PreAssessmentClaimStatus = 0 ";

            if (onlyNonSubmitted)
            {
                // Adding this filter leaves out claims that already have a SubmittedDate.
                sql += " AND SubmittedDate is null ";
            }


            this.CmdType = CommandType.Text;
            object count = this.ExecuteSQLScalar(sql);
            // Any scalar that is not an Int32 yields 0.
            if (count.GetType() == typeof(Int32))
                return (int)count;
            else
                return 0;
        }

        /// <summary>
        /// Returns the single ExaminationForm row with this ID, or an empty table if no row
        /// matches.
        /// </summary>
        public DataSet GetDentalExaminationById_V2(int ExaminationID)
        {
            this.DataSetToUse = new DataSet();
            
            this.selectParamsArrList = new System.Collections.ArrayList();

            this.tableMapArray = new System.Collections.ArrayList();

            this.SelectString = "SELECT * FROM ExaminationForm WHERE ExaminationFormID = " + ExaminationID.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ExaminationForm"));

            this.CmdType = CommandType.Text;
            this.GetData();


            return this.DataSetToUse;
        }


        /// <summary>
        /// Returns one contract with its diagnoses and messages as three related tables.
        /// </summary>
        public DataSet GetSeDentalCareContractByID_V2(int ID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@SeDentalCareContractID", ID));


            this.tableMapArray = new System.Collections.ArrayList();

            upsc.Append("SELECT * FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID \n");
            upsc.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");
            upsc.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");

            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            this.GetData();

            this.SetDataSetRelations2_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns a patient's contracts of one creation type, with their diagnoses and messages.
        /// The type is written into the SQL as its int value, and the same patient and type filter
        /// is repeated in both sub-selects.
        /// </summary>
        public DataSet GetSeDentalCareContractByPatientID_V2(int patientID, DentalCareContractCreationType type)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PatientActor_ID", patientID));


            this.tableMapArray = new System.Collections.ArrayList();

            upsc.Append("SELECT * FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + " ");
            upsc.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract " +
                "WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");
            upsc.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract " +
                "WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");


            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            this.CmdType = CommandType.Text;
            this.GetData();

            this.SetDataSetRelations2_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns active contracts of a business with FKResponse 0, and diagnoses of the
        /// business's active contracts.
        /// </summary>
        public DataSet GetSeDentalCareContractByBusiness_V2(int BusinessID)
        {
            this.DataSetToUse = new DataSet();
            StringBuilder upsc = new StringBuilder();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));


            this.tableMapArray = new System.Collections.ArrayList();

            upsc.Append("SELECT * FROM SeDentalCareContract WHERE Active = 1 AND FKResponse = 0 AND BusinessID = @BusinessID \n");
            // This sub-select does not filter on FKResponse, so it can return diagnoses whose
            // contract is not in the first table.
            upsc.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID IN (SELECT SeDentalCareContractID " +
                "FROM SeDentalCareContract WHERE SeDentalCareContract.Active = 1 AND BusinessID = @BusinessID) \n");

            this.SelectString = upsc.ToString();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));

            this.CmdType = CommandType.Text;
            this.GetData();

            // Only two tables are filled here, but the three-table methods above use the same
            // relation method.
            this.SetDataSetRelations2_V2();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Checks if the businessid provided has the clinicID provided. Returns the actorID of the business if another business
        /// is using the clinicid
        /// </summary>
        public virtual System.Data.DataSet CheckUniqueBusinessClinicID_V2(string clinicID, int BusinessID)
        {
            // The query returns other businesses that use the same ClinicNO, and excludes the
            // given BusinessID. A null clinicID is sent as DBNull, and with ANSI_NULLS on,
            // "ClinicNO = NULL" matches no row, so the result is an empty Business table.
            this.SelectString = "SELECT MainActor.ActorID, Companyname FROM BusinessActor, MainActor WHERE BusinessActor.ActorID = MainActor.ActorID AND " +
                "ClinicNO = @ClinicNO AND NOT MainActor.ActorID = " + BusinessID.ToString();
            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@ClinicNO", (object)clinicID ?? DBNull.Value));
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));
            // UpdRowSource is an instance field, so this value remains set for later calls on the
            // same object.
            this.UpdRowSource = System.Data.UpdateRowSource.Both;

            this.CmdType = System.Data.CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        
    }
}
