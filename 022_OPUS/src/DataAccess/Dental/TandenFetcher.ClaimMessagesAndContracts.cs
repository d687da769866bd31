/*
 * Reads Swedish dental insurance data into DataSets for TandenFetcher: claim messages with their
 * treatment lines, FK response messages, dental care contracts, predefined contracts and
 * examination forms. Each DataSet method replaces the shared instance fields DataSetToUse,
 * selectParamsArrList, tableMapArray, SelectString and CmdType, calls GetData and returns
 * DataSetToUse, so all of these are set before GetData runs. A batch of several SELECT statements
 * comes back under the adapter's default result names Table, Table1 and Table2, and the
 * DataTableMapping entries rename them to the table names later code looks up. Two count methods
 * send one query through ExecuteSQLScalar instead. Several methods then add keys or call a
 * SetDataSetRelations variant so parent and child rows can be navigated together.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Summary description for TandenFetcher.
    /// </summary>
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// henter alle takster som der ikke er sendt besked om
        /// </summary>
        /// <param name="clinicID"></param>
        /// <returns>Classen med steder som skal skal besked om</returns>
        public DataSet GetUnHandledClaimMessageByClinicID(string clinicID)
        {
            // Every call starts from a fresh DataSet and fresh parameter and mapping lists, so
            // nothing from an earlier call on this fetcher carries into this result.
            DataSetToUse = new DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@clinicID", clinicID));
            tableMapArray = new System.Collections.ArrayList();

            // Parent rows are the clinic's active messages whose Treated value is below 1. The
            // LEFT JOIN to Mainactor keeps a message even when no actor row matches its
            // PatientActor_ID, and the name and personal number columns are then null.
            SelectSQL.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            // Child rows are the treatment lines of exactly the messages the first statement
            // selects, because the subquery repeats its filter. Journal is left joined only to add
            // FKHon2 as ReferencePrice, so a line whose Record_ID has no Journal row still appears
            // with a null ReferencePrice.
            SelectSQL.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");
            SelectString = SelectSQL.ToString();
            
            // The two statements arrive as the adapter's default result names Table and Table1,
            // and these mappings rename them to the names that SetDataSetRelations and callers
            // use.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Runs after GetData, when both mapped tables are in DataSetToUse.
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter alle kontrakter som er under forhandling med FK
        /// </summary>
        /// <returns>Alle kontrakter lavet af en klinik som er under forhandling med FK</returns>
        public DataSet GetDentalCareContractsByClinicID(string clinicID, List<short> treated)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();
            System.Text.StringBuilder inOperator = new System.Text.StringBuilder();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@clinicID", clinicID));
            tableMapArray = new System.Collections.ArrayList();

            // Joins the treated values into a comma list for both IN clauses. For example, treated
            // {0, 2, 3} gives "0,2,3". A comma is added only once the list already holds a value.
            for (int i = 0; i < treated.Count; i++)
            {
                if (inOperator.ToString() != "")
                {
                    inOperator.Append(",");
                }
                inOperator.Append(treated[i]);
            }

            // Joins each contract to its messages and keeps the pairs whose message Treated value
            // is in the list. A contract with several matching messages therefore appears once per
            // message.
            SelectSQL.Append("SELECT * FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @ClinicID AND Treated in(" + inOperator.ToString() +") ");
            // Selects only diagnosis rows whose SeDentalCareContract_ID is null, so none of them
            // belong to the contracts above.
            SelectSQL.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID is null ");
            // Messages of any contract of the clinic, filtered by the same Treated list as the
            // first statement.
            SelectSQL.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE ClinicID = @clinicID) AND Treated in(" + inOperator.ToString() + ") ");

            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations4();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter en specifik SeClaimMessage som man kender ID'et på. Bruges til at vise den ved SeClaimResonse
        /// </summary>
        /// <param name="ID"></param>
        /// <returns></returns>
        public DataSet GetClaimMessageByID(int ID)
        {
            DataSetToUse = new DataSet();            
            
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", ID));

            tableMapArray = new System.Collections.ArrayList();

            // One message row by key, then its treatment lines. SELECT * over the join returns all
            // SeClaimMessageTreatments and Journal columns, and the aliases add ReferencePrice
            // from FKHon2 and Text from Tekst next to them.
            SelectSQL.Append("SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID \n");
            SelectSQL.Append("SELECT *, FKHon2 AS ReferencePrice, Tekst AS [Text] FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID = @SeClaimMessageID ORDER BY TreatmentDate\n");

            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;            
            GetData();

            // Uses the same relation setup as GetUnHandledClaimMessageByClinicID, since both fill
            // the same two tables.
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// henter seclaimmessage hvor den givne behandling har en record_id som svarer til en af de giunne record_id i parameteret
        /// </summary>
        /// <param name="recordID"></param>
        /// <returns></returns>
        public DataSet GetClaimMessageByRecordID(List<int> recordID)
        {
            // Builds the IN list used by every statement below. For example, recordID {5, 9, 12}
            // gives "5, 9, 12".
            string Ids = "";
            for (int i = 0; i < recordID.Count; i++)
            {
                if (Ids.Length == 0)
                {
                    Ids = recordID[i].ToString();
                }
                else
                {
                    Ids += ", " + recordID[i].ToString();
                }
            }

            DataSetToUse = new DataSet();

            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            selectParamsArrList = new System.Collections.ArrayList();

            tableMapArray = new System.Collections.ArrayList();

            // The first result set, mapped to SeClaimMessage, is a UNION of two TOP 1 selects. The
            // first branch builds a placeholder header with SeClaimMessageID -1, the patient from
            // Journal.PID and defaults for every other column. It yields a row only when at least
            // one given record is not yet a line of an active message. The second branch returns
            // an active message that already holds one of the records. The table therefore holds
            // zero, one or two rows, and a -1 row means some records have no message yet.
            string strSQL = "";

            //takster som ikke er medtaget i ny besked
            strSQL += "(SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL as VarChar(50)) AS ClaimID, '' AS PatientID, \n";
            strSQL += "CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 AS TeethCount, 0 as UntreatedTeethCount, \n";
            strSQL += "CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, \n";
            strSQL += "Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, \n";
            // The casts and literal defaults give the placeholder branch one column for each
            // column of the second branch, in the same order, as UNION requires. ClaimID is cast
            // to VarChar(50) on both sides so the branches agree.
            strSQL += "CAST(NULL AS uniqueidentifier) AS RequestID, CAST(0 AS smallint) As PreAssessmentClaimStatus FROM Journal WHERE ID IN (" + Ids + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1))) \n";
            strSQL += "UNION\n";
            strSQL += "(SELECT TOP 1 SeClaimMessageID, PatientActor_ID, Validated, ClinicID, Cast(ClaimID As VarChar(50)) As ClaimID, PatientID, \n";
            strSQL += "HighCostResetFlag, ProviderSocialInsuranceNo, ATBUsageCount, TeethCount, UntreatedTeethCount, \n";
            strSQL += "Submitted, FKResponse,FKResponseMessage,CreatedDate, ValidatedDate, \n";
            strSQL += "FKResponseDate, SubmittedDate, ClaimAmount, ClaimAmountResult, OpusClaimAmountResult,\n";
            // This branch picks an active message with at least one treatment line whose Record_ID
            // is in the list. TOP 1 keeps a single message even when the records are spread over
            // several.
            strSQL += "RequestID, PreAssessmentClaimStatus FROM SeClaimMessage WHERE Active = 1 AND SeClaimMessageID IN (SELECT SeClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + Ids + ")))\n";
            strSQL += "\n";

            // The second result set, mapped to SeClaimMessageTreatments, is split the same way.
            // This branch turns each free Journal record into a draft line with a null key and
            // SeClaimMessage_ID -1, so the line points at the placeholder header.
            strSQL += "(SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(0 as bit) AS ValidationResult, '' AS ValidationResultComment, \n";
            strSQL += "NULL as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS \n";
            // Journal values are brought into claim form here. A TakstIDRef of 0 or null becomes
            // '', a null Tann becomes 'NA', and an empty or null ToothPosition becomes 'NA'.
            // TreatmentDate falls back from BehDato to Dato.
            strSQL += "AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else \n";
            strSQL += "ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, \n";
            // Tekst is cast to varchar(3000) in both branches, so the UNION sees one type for
            // Text.
            strSQL += "CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(0 as bit) AS SubmitResult, '' AS SubmitResultComment, \n";
            strSQL += "FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate FROM Journal WHERE ID IN (" + Ids + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1)))\n";
            strSQL += "UNION\n";
            // This branch returns the stored treatment lines of active messages for the given
            // records, with Journal left joined for Dato, Tekst and FKHon2.
            strSQL += "(SELECT ID,Dato,SeClaimMessageTreatmentsID, SeClaimMessage_ID, ValidationResult, ValidationResultComment, \n";
            strSQL += "ItemID, SeClaimMessageTreatments.DiagnosisCode, TreatmentCode, AlternateTreatmentCode, Tooth, [Position], Jaw, TreatmentDate, Price, Record_ID, \n";
            strSQL += "PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], SubmitResult, SubmitResultComment, \n";
            strSQL += "FKHon2 AS ReferencePrice, PlannedTreatmentDate FROM SeClaimMessageTreatments \n";
            strSQL += "LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID\n";
            strSQL += "WHERE Record_ID IN (" + Ids + ") AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1))\n";
            // This ORDER BY applies to the whole UNION, so draft and stored lines are interleaved
            // by TreatmentDate, then Dato, then ID.
            strSQL += " ORDER BY TreatmentDate,Dato,ID\n";

            SelectString = strSQL.ToString();
            
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Treatment rows coming from Journal have no SeClaimMessageTreatmentsID of their own,
            // so each such row gets a distinct negative key: -1, -2, -3 and so on, in the row order
            // the query returns. Rows already stored keep their own key. Negative values cannot
            // clash with identity values already stored, and the relation set up below needs unique keys.
            Int32 nextIDValue = -1;
            // The name is looked up as "SEClaimMessageTreatments". DataSet table lookup ignores
            // case when only one table matches, so this finds the table mapped as
            // SeClaimMessageTreatments.
            if (DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (System.Data.DataRow Row in DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (Row["SeClaimMessageTreatmentsID"] != DBNull.Value)
                    {
                        continue;
                    }
                    Row["SeClaimMessageTreatmentsID"] = nextIDValue;
                    nextIDValue = nextIDValue - 1;
                }

            }
            // AcceptChanges marks every row Unchanged, so the negative keys written above count as
            // the rows' current values rather than as pending edits.
            DataSetToUse.AcceptChanges();          

            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Bruges til at hente takster til ny besked til forsikringen 
        /// </summary>
        /// <param name="recordID"></param>
        /// <returns></returns>
        public DataSet GetNewClaimMessageByRecordID(List<int> recordID)
        {
            // Builds the same comma list as in GetClaimMessageByRecordID.
            string Ids = "";
            for (int i = 0; i < recordID.Count; i++)
            {
                if (Ids.Length == 0)
                {
                    Ids = recordID[i].ToString();
                }
                else
                {
                    Ids += ", " + recordID[i].ToString();
                }
            }
            
            DataSetToUse = new DataSet();

            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            selectParamsArrList = new System.Collections.ArrayList();

            tableMapArray = new System.Collections.ArrayList();

            // Produces the same header and line shapes as the placeholder branches of
            // GetClaimMessageByRecordID, with no UNION, so only drafts come back. A record counts
            // as taken only when it is a line of an active message with PreAssessmentClaimStatus
            // 0. Records held only by messages with another status are offered again. If every
            // record is taken, both tables are empty.
            string strSQL = "";

            //takster som ikke er medtaget i ny besked
            strSQL += " SELECT TOP 1 -1 AS SeClaimMessageID, PID AS PatientActor_ID, CAST(0 as bit) as Validated, 0 AS ClinicID, Cast(NULL AS VarChar(50)) AS ClaimID, '' AS PatientID, ";
            strSQL += " CAST(0 as bit) as HighCostResetFlag, '' as ProviderSocialInsuranceNo, 0 as ATBUsageCount, 0 AS TeethCount, 0 as UntreatedTeethCount, ";
            strSQL += " CAST(0 AS smallint) as Submitted, 0 as FKResponse, '' as FKResponseMessage, Cast(NULL As DateTime) AS CreatedDate, Cast(NULL As DateTime) AS ValidatedDate, ";
            strSQL += " Cast(NULL As DateTime) AS FKResponseDate, Cast(NULL As DateTime) AS SubmittedDate, 0 AS ClaimAmount, 0 AS ClaimAmountResult, 0 As OpusClaimAmountResult, ";
            strSQL += " CAST(NULL AS uniqueidentifier) AS RequestID, CAST(0 AS smallint) As PreAssessmentClaimStatus FROM Journal WHERE ID IN (" + Ids + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND PreAssessmentClaimStatus = 0)) ";
            strSQL += "\n";

            // Each free record becomes a draft line with SeClaimMessage_ID -1, pointing to the
            // header row whose SeClaimMessageID is -1.
            strSQL += " SELECT ID,Dato,NULL AS SeClaimMessageTreatmentsID, -1 AS SeClaimMessage_ID, CAST(0 as bit) AS ValidationResult, '' AS ValidationResultComment, ";
            strSQL += " NULL as ItemID, DiagnosisCode, TakstID AS TreatmentCode, ISNULL(CASE TakstIDRef WHEN 0 THEN '' ELSE TakstIDRef END , '') AS ";
            strSQL += " AlternateTreatmentCode, ISNULL(CAST(Tann AS varchar(2)), 'NA') AS Tooth, ISNULL(CASE ToothPosition WHEN '' THEN 'NA' Else ";
            strSQL += " ToothPosition END, 'NA') AS [Position],  Jaw, ISNULL(BehDato, Dato) AS TreatmentDate, Hon as Price, ID AS Record_ID, ";
            strSQL += " CAST(NULL AS int) AS PreAssessmentPlannedRecord_ID, CAST(Tekst as varchar(3000)) AS [Text], CAST(0 as bit) AS SubmitResult, '' AS SubmitResultComment, ";
            strSQL += " FKHon2 AS ReferencePrice, CAST(NULL as smalldatetime) as PlannedTreatmentDate FROM Journal WHERE ID IN (" + Ids + ") and NOT ID IN (Select Record_ID from SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE Active = 1 AND PreAssessmentClaimStatus = 0)) ";

            SelectString = strSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Every treatment row here comes from Journal with a null key, so no row is skipped.
            // For example, three rows get -1, -2 and -3 in the order returned.
            Int32 nextIDValue = -1;
            if (DataSetToUse.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (System.Data.DataRow Row in DataSetToUse.Tables["SEClaimMessageTreatments"].Rows)
                {
                    Row["SeClaimMessageTreatmentsID"] = nextIDValue;
                    nextIDValue = nextIDValue - 1;
                }

            }
            // As in GetClaimMessageByRecordID, this turns the assigned keys into the rows'
            // unchanged values.
            DataSetToUse.AcceptChanges();
            
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// henter unhandled messages for en specifik klinik
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="responseType"></param>
        /// <returns></returns>
        public DataSet GetUnhandeledMessagesByBusinessID(int businessID, OPUS.Main.FKResoponseType responseType)
        {
            DataSetToUse = new System.Data.DataSet();            
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();
            
            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            
            tableMapArray = new System.Collections.ArrayList();
                      
            SelectSQL.Append("SELECT * FROM SeFKResponseMessage ");
            // businessID is an int, written into the SQL as its decimal text. This method passes
            // no SQL parameters.
            SelectSQL.Append("WHERE (Handled = 0 OR Handled is null) AND Business_ID = " + businessID.ToString());
            // None means no filter on ResponseType. Any other value is compared through its
            // short value.
            if (responseType != OPUS.Main.FKResoponseType.None)
            {
                // For example, a response type whose short value is 2 appends " AND ResponseType =
                // 2".
                SelectSQL.Append(" AND ResponseType = " + ((short)responseType).ToString());
            }

            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));
            
            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Bruges til at hente betalingsopgave ud fra dens requestID
        /// </summary>
        /// <param name="requestID"></param>
        /// <returns></returns>
        public DataSet GetPaymentSpecificationByRequestID(Guid requestID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();            

            tableMapArray = new System.Collections.ArrayList();

            SelectSQL.Append("SELECT * FROM SeFKResponseMessage ");
            // Guid.ToString() yields the hyphenated 36-character form, which is quoted as a string
            // literal for the comparison.
            SelectSQL.Append("WHERE SeFKResponseMessageGUID = '" + requestID.ToString() + "'");
            
            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));
           
            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }
        /// <summary>
        /// Bruges til at hente betalingsopgave ud fra dens ID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetPaymentSpecificationByMessageID(int SeFKResponseMessageID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();

            tableMapArray = new System.Collections.ArrayList();

            SelectSQL.Append("SELECT * FROM SeFKResponseMessage ");
            // Reads the same table under the same mapping as GetPaymentSpecificationByRequestID,
            // keyed by the integer ID instead of the GUID.
            SelectSQL.Append("WHERE SeFKResponseMessageID = " + SeFKResponseMessageID.ToString());

            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter unhandled messages
        /// </summary>
        /// <param name="responseType"></param>
        /// <returns></returns>
        public int GetUnhandledMessagesCount(OPUS.Main.FKResoponseType responseType)
        {
            // This follows the same rule as GetUnhandeledMessagesByBusinessID: NULL Handled counts
            // as unhandled, and None returns all response types.
            short Response = (short)responseType;
            string strWhere = "WHERE (Handled = 0 OR Handled is null) ";
            if (responseType != OPUS.Main.FKResoponseType.None)
            {
                strWhere += "AND ResponseType = " + Response.ToString();
            }
            
            CmdType = System.Data.CommandType.Text;
            // Counts across every business, whereas GetUnhandeledMessagesByBusinessID is limited
            // to one business.
            object retValue = ExecuteSQLScalar("SELECT COUNT(*) FROM SeFKResponseMessage " + strWhere);
            // COUNT(*) on SQL Server returns int, so the scalar is normally Int32. Any other type
            // gives 0.
            if (retValue.GetType() == typeof(System.Int32))
            {
                return (System.Int32)retValue;
            }
            else return 0;
        }

        /// <summary>
        /// returnerer hvor mange takstbeskeder der er sendt til FK af den pågældende klinik den pågældende patient
        /// </summary>
        /// <param name="ClinicID"></param>
        /// <param name="PatientID"></param>
        /// <param name="date"></param>
        /// <param name="onlyNonSubmitted"></param>
        /// <returns></returns>
        public int CountPreviousClaims(int ClinicID, string PatientID, System.DateTime date, bool onlyNonSubmitted)
        {
            // PatientID must not be null here. Hyphens are stripped before the comparison, so
            // "1234-5678" becomes "12345678".
            PatientID = PatientID.Replace("-", "");
            // Writes date by hand as yyyy-MM-dd HH:mm:ss text, independent of the current culture.
            // Fractions of a second are dropped.
            string dateSQL = date.Year.ToString() + "-" + date.Month.ToString("00") + "-" + date.Day.ToString("00") + " " + date.Hour.ToString("00") + ":" + date.Minute.ToString("00") + ":" + date.Second.ToString("00");
            
            // Counts earlier claims that have the same clinic and patient, were created strictly
            // before date, are active and have PreAssessmentClaimStatus 0. Single quotes in
            // PatientID are doubled so the value stays inside its string literal.
            string SelectSQL = "SELECT COUNT(*) FROM SeClaimMessage WHERE ClinicID = " + ClinicID.ToString() + " AND PatientID = '" + PatientID.Replace("'", "''") + "' AND CreatedDate < '" + dateSQL + "' AND Active = 1  AND PreAssessmentClaimStatus = 0 ";
            if (onlyNonSubmitted)
            {
                // With onlyNonSubmitted set, only claims with a null SubmittedDate are counted.
                SelectSQL += " AND SubmittedDate is null ";
            }
            
            CmdType = System.Data.CommandType.Text;
            object retValue = ExecuteSQLScalar(SelectSQL);
            // Applies the same scalar rule as GetUnhandledMessagesCount: an Int32 result is
            // returned, and anything else gives 0.
            if (retValue.GetType() == typeof(System.Int32))
            {
                return (System.Int32)retValue;
            }
            else return 0;
        }


        /// <summary>
        /// Henter det specifikke ExaminationForm
        /// </summary>
        /// <param name="ExaminationID"></param>
        /// <returns></returns>
        public DataSet GetDentalExaminationById(int ExaminationID)
        {
            DataSetToUse = new System.Data.DataSet();
            
            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            
            tableMapArray = new System.Collections.ArrayList();            

            // ExaminationID is written into the SQL as an int, and SELECT * returns every
            // ExaminationForm column.
            SelectString = "SELECT * FROM ExaminationForm WHERE ExaminationFormID = " + ExaminationID.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ExaminationForm"));
            
            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter den specifikke Undersogelsesform
        /// </summary>
        /// <param name="ExaminationID"></param>
        /// <returns></returns>
        public DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            DataSetToUse = new System.Data.DataSet();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();

            tableMapArray = new System.Collections.ArrayList();

            // Lists the columns by name and passes the ID as a parameter, so the FiExaminationForm
            // table holds only these columns.
            SelectString = "SELECT FiExaminationFormID, Date, FrontVeteran, ExaminationDate, PrintOutDate, TreatmentOfGum, ReasonForVisit, ";
            SelectString += "AdditionalInformationAttached, ToObserveInExamination, ExaminationAtHome, ";
            SelectString += "SuggestedExaminationOccasions, ExaminedByEmployee_ID, SFnr, DentistName, City, Phone, OrdinationDate ";
            SelectString += "FROM FiExaminationForm WHERE FiExaminationFormID = @FiExaminationFormID";
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FiExaminationFormID", ExaminationID));

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "FiExaminationForm"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter den første treatmentdate for en patient
        /// </summary>
        /// <param name="actorID"></param>
        /// <returns></returns>
        public DataSet GetTreatmentPeriodStart(int actorID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();

            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorID", actorID));

            tableMapArray = new System.Collections.ArrayList();

            // Returns two result sets: the patient's SeFKPatientActor row, and the single Journal
            // row with Kode 1300 and CodeX 0 that has the newest Dato. Either table is empty when
            // the patient has no such row.
            SelectSQL.Append("SELECT PatientActorID, LastCheckedDate, HighCostStartDate, LastTreatmentDate FROM SeFKPatientActor WHERE PatientActorID = @ActorID \n");
            SelectSQL.Append("SELECT TOP 1 PID, Dato FROM Journal WHERE PID = @ActorID AND Kode = 1300 AND CodeX = 0 ORDER By Dato DESC \n");

            SelectString = SelectSQL.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKPatientActor"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Journal"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        #region Dentat Care Contract SQL

        /// <summary>
        /// Hanter kontrakt
        /// </summary>
        /// <param name="ID">kontraktens ID</param>
        /// <returns></returns>
        public DataSet GetSeDentalCareContractByID(int ID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SeDentalCareContractID", ID));

            //angiv ColumnMapping
            tableMapArray = new System.Collections.ArrayList();

            //angiv SelectSQL
            SelectSQL.Append("SELECT * FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID \n");
            // The contract, its diagnoses and its messages are all filtered by the same ID, so
            // every child row refers to the one contract row returned.
            SelectSQL.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");
            SelectSQL.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractID \n");

            SelectString = SelectSQL.ToString();

            //angiv ColumnMapping
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations2();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter den aktuelle kontrakt ud fra et patient id.
        /// </summary>
        /// <param name="patientID">den aktuelle patients id</param>
        /// <returns></returns>
        public DataSet GetSeDentalCareContractByPatientID(int patientID, OPUS.Main.DentalCareContractCreationType type)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PatientActor_ID", patientID));

            //angiv ColumnMapping
            tableMapArray = new System.Collections.ArrayList();

            //angiv SelectSQL
            SelectSQL.Append("SELECT * FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + " ");
            // type is written as its int value into all three statements, so they select the same
            // set of contracts. Every contract of the patient with that creation type is returned,
            // not only one.
            SelectSQL.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");
            SelectSQL.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE PatientActor_ID = @PatientActor_ID AND CreationType = " + ((int)type).ToString() + ") ");
            SelectString = SelectSQL.ToString();

            //angiv ColumnMapping
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalCareContractMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations2();

            return DataSetToUse;
        }

        /// <summary>
        /// Henter alle kontrakter for et bestemt sted
        /// </summary>
        /// <param name="BusinessID">stedets id</param>
        /// <returns></returns>
        public DataSet GetSeDentalCareContractByBusiness(int BusinessID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            // Loads only active contracts of the business with FKResponse 0, together with the
            // diagnoses of the business's active contracts. No message table is loaded here.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessID", BusinessID));

            //angiv ColumnMapping
            tableMapArray = new System.Collections.ArrayList();

            //angiv SelectSQL
            SelectSQL.Append("SELECT * FROM SeDentalCareContract WHERE Active = 1 AND FKResponse = 0 AND BusinessID = @BusinessID \n");
            SelectSQL.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID IN (SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE SeDentalCareContract.Active = 1 AND BusinessID = @BusinessID) \n");
            SelectString = SelectSQL.ToString();

            //angiv ColumnMapping
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations2();

            return DataSetToUse;
        }

        /// <summary>
        /// Bruges til at tjekke om en bestemt kliniks kode i forvejen findes
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="BusinessID"></param>
        /// <returns></returns>
        public virtual DataSet CheckUniqueBusinessClinicID(string clinicID, int BusinessID)
        {
            // Finds other businesses that already use this clinic number. BusinessActor and
            // MainActor are joined on ActorID, and the business being checked is excluded by its
            // ID, so an empty Business table means the number is free. A null clinicID is sent as
            // ''.
            SelectString = "SELECT MainActor.ActorID, Companyname FROM BusinessActor, MainActor WHERE BusinessActor.ActorID = MainActor.ActorID AND ClinicNO = @ClinicNO AND NOT MainActor.ActorID = " + BusinessID.ToString();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ClinicNO", clinicID ?? ""));
            DataSetToUse = new System.Data.DataSet();

            //angiv ColumnMapping
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));

            UpdRowSource = System.Data.UpdateRowSource.Both;

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads one business's predefined contracts and their diagnoses, then adds primary keys, a
        /// foreign key and a named relation so diagnoses can be reached from each contract row.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID(int businessID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessActor_ID", businessID));

            //angiv ColumnMapping
            tableMapArray = new System.Collections.ArrayList();

            //angiv SelectSQL
            SelectSQL.Append("SELECT * FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID \n");
            SelectSQL.Append("SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContract_ID IN(SELECT SePreDefDentalContractID FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID )\n");
            SelectString = SelectSQL.ToString();

            //angiv ColumnMapping
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SePreDefDentalContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SePreDefDentalContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Primary keys are set on both ID columns before the foreign key and the relation that
            // join those columns.
            SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContractDiagnosis", "SePreDefDentalContractDiagnosisID", true, -1, -1);
            SetForeignKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractDiagnosis", "SePreDefDentalContractID", "SePreDefDentalContract_ID");
            // The relation is named SePreDefDentalContractDiagnosis, so callers read a contract's
            // diagnoses with GetChildRows("SePreDefDentalContractDiagnosis").
            DataSetToUse.Tables["SePreDefDentalContract"].ChildRelations.Add("SePreDefDentalContractDiagnosis", DataSetToUse.Tables["SePreDefDentalContract"].Columns["SePreDefDentalContractID"], DataSetToUse.Tables["SePreDefDentalContractDiagnosis"].Columns["SePreDefDentalContract_ID"]);

            return DataSetToUse;
        }

        #endregion


        #region Hent de nødvendige informationer om kontrakten og kundeaboennementet

        /// <summary>
        /// Loads contract details with the patient's name, personal number, customer number and
        /// subscription date for a list of DentalCareContractID values.
        /// </summary>
        public DataSet GetDentalConractInfoByID(int fkActorID, List<string> ID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder("");

            System.Text.StringBuilder Terms = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FKActorID", fkActorID));

            tableMapArray = new System.Collections.ArrayList();

            // Each ID gets its own parameter, so three IDs give
            // "@ContractID0,@ContractID1,@ContractID2" inside IN(...), and a null ID is sent as
            // ''. An empty list returns the empty DataSet without querying, so no empty IN() is
            // ever built.
            if (ID.Count > 0)
            {
                SelectSQL.Append("@ContractID0");
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ContractID0", ID[0] ?? ""));
            }
            else
            {
                return DataSetToUse;
            }

            for (int i = 1; i < ID.Count; i++)
            {
                SelectSQL.Append(",@ContractID" + i.ToString());
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ContractID" + i.ToString(), ID[i] ?? ""));
            }

            Terms.Append("SELECT SeDentalCareContractID, DentalCareContractID, ContractPrice, StartDate, Enddate, MainActor.ActorID, Firstname, LastName, DisplayedPersonalNo, CustomerNo, AbDato ");
            Terms.Append("FROM SeDentalCareContract, MainActor, CustomerActor, Abonnement ");
            // The inner joins keep a contract only if its patient has both a MainActor and a
            // CustomerActor row and some Abonnement row points at the contract. The contract then
            // appears once for each such Abonnement row.
            Terms.Append("WHERE PatientActor_ID = MainActor.ActorID AND PatientActor_ID = CustomerActor.ActorID AND Abonnement.Contract_ID = SeDentalCareContractID AND DentalCareContractID in(" + SelectSQL.ToString() + ") ");

            SelectString = Terms.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalcareContractInfo"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;

        }

        /// <summary>
        /// Finds Journal rows tied to a claim message through its ClaimID. TVRID must equal the
        /// message ID and PID the message's patient, with fixed InsuranceSystem and Kode values.
        /// </summary>
        public DataSet GetSeClaimMessageOwnerInfo(string claimID)
        {
            DataSetToUse = new System.Data.DataSet();
            System.Text.StringBuilder select_con = new System.Text.StringBuilder("");
            System.Text.StringBuilder SelectSQL = new System.Text.StringBuilder();

            //angiv SelectParametre
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ClaimID", claimID));            

            tableMapArray = new System.Collections.ArrayList();

            SelectSQL.Append("SELECT     SeClaimMessage.SeClaimMessageID, Journal.ID, Journal.BID, Journal.RID, Journal.PID, Journal.Kode ");
            SelectSQL.Append("FROM         SeClaimMessage INNER JOIN ");
            SelectSQL.Append("Journal ON SeClaimMessage.SeClaimMessageID = Journal.TVRID AND SeClaimMessage.PatientActor_ID = Journal.PID AND Journal.InsuranceSystem = 200807 ");
            SelectSQL.Append("WHERE     (SeClaimMessage.ClaimID = @ClaimID AND Journal.Kode in(32001, 32005, 32010)) ");


            // The single result set is mapped as Journal, even though it also carries
            // SeClaimMessageID.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));

            SelectString = SelectSQL.ToString();

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        #endregion
    }
}
