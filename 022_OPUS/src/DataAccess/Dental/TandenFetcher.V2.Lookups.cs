/*
 * Builds and runs SQL lookups for claim messages, dental care contracts, patient records and
 * response messages, and returns either a DataSet or a single value. The DataSet methods share one
 * pattern: they replace the inherited DataSetToUse, selectParamsArrList and tableMapArray fields,
 * set SelectString and CmdType, call GetData, and return DataSetToUse. These fields are per-call
 * scratch state, so a later call on the same instance replaces the earlier result. When several
 * SELECT statements go in one batch, table mappings rename the default result names Table, Table1
 * and Table2. Scalar lookups go through ExecuteSQLScalar and turn a missing value into a fixed
 * default.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using OPUS.Main;


namespace OPUS.DataAccess.Dental
{
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// Returns two tables for a list of claim IDs. ClaimInvoiceInfo holds the actor's journal
        /// rows that share an invoice with a claim message. SeClaimMessage holds the claim messages
        /// themselves with patient details. The claims list must not be null, because Count is read
        /// before any other check.
        /// </summary>
        public DataSet GetClaimInvoiceInfoByID(int fkActorID, List<string> claims)
        {
            DataSetToUse = new DataSet();
            StringBuilder strClaims = new StringBuilder("");
            StringBuilder queryString = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FKActorID", fkActorID));

            tableMapArray = new ArrayList();

            // An empty list returns the new DataSet at once, before any query runs, so the caller
            // gets a DataSet with no tables rather than empty ones.
            if (claims.Count > 0)
            {
                // Each claim gets its own numbered parameter so the IN list stays parameterised,
                // and a null entry is sent as an empty string. For claims A, B and C the list text
                // becomes "@Claim0,@Claim1,@Claim2".
                selectParamsArrList.Add(new SqlParameter("@Claim0", (object)claims[0] ?? string.Empty));
                strClaims.Append("@Claim0");
            }
            else
            {
                return DataSetToUse;
            }

            // Starts at 1 because item 0 was added above without a leading comma.
            for (int x = 1; x < claims.Count; ++x)
            {
                selectParamsArrList.Add(new SqlParameter("@Claim" + x, (object)claims[x] ?? string.Empty));
                strClaims.Append(",@Claim" + x);
            }
            

            // Journal_1 ties a claim message to a journal row through TVRID, and the join back to
            // Journal on FaktID finds the other rows on the same invoice. The WHERE clause keeps
            // the actor's Kode 22000 rows that have no TVRID of their own. It also requires a
            // non-null Journal_1.TVRID and a listed ClaimID, which drops outer-join rows that have
            // no claim message.
            queryString.Append("SELECT Journal.FaktID, Journal.Dato,Journal.Tekst,SeClaimMessage.ClaimID,SEClaimMessage.CreatedDate,MainActor.ActorID,MainActor.FirstName,MainActor.LastName,MainActor.DisplayedPersonalNo,CustomerActor.CustomerNo, ");
            queryString.Append("SeClaimMessage.ClaimAmountResult,SeClaimMessage.OpusClaimAmountResult, SeClaimMessage.CorrectionType,SeClaimMessage.CorrectionAmount,SeClaimMessage.Notes ");
            queryString.Append("FROM  SeClaimMessage INNER JOIN ");
            queryString.Append("Journal AS Journal_1 ON SeClaimMessage.SeClaimMessageID = Journal_1.TVRID INNER JOIN ");
            queryString.Append("CustomerActor ON SeClaimMessage.PatientActor_ID = CustomerActor.ActorID INNER JOIN ");
            queryString.Append("MainActor ON CustomerActor.ActorID = MainActor.ActorID RIGHT OUTER JOIN ");
            queryString.Append("Journal ON Journal_1.FaktID = Journal.FaktID ");
            queryString.Append("WHERE  (Journal.Kode = 22000) AND (Journal.PID = @FKActorID) AND (Journal.InsuranceSystem = 200807) AND (Journal.TVRID IS NULL) AND (NOT (Journal_1.TVRID IS NULL)) ");
            // The newline ends the first statement, so the batch returns two result sets. The
            // second one arrives as Table1.
            queryString.Append("AND SeClaimMessage.ClaimID in(" + strClaims.ToString() + ")\n");

            // This second statement is filtered only by claim ID, not by actor. Its null faktID,
            // Dato and Tekst columns carry the same names as the invoice columns in the first
            // result.
            queryString.Append("SELECT SEClaimMessageID, ClaimID, ClaimAmountResult, OpusClaimAmountResult, PatientActor_ID As ActorID, FirstName, LastName, DisplayedPersonalNo, CustomerNo, CreatedDate, SEClaimMessage.Active, SeClaimMessage.Notes, null As faktID, null As Dato, null As Tekst,CorrectionType,CorrectionAmount ");
            queryString.Append("FROM SeClaimMessage, CustomerActor, MainActor ");
            queryString.Append("WHERE SEClaimMEssage.PatientActor_ID = CustomerActor.ActorID AND SEClaimMEssage.PatientActor_ID = MainActor.ActorID AND ClaimID IN(" + strClaims.ToString() + ")");


            


            SelectString = queryString.ToString();
            // Renames the two result sets in batch order, so the statement order above must match
            // these mappings.
            tableMapArray.Add(new DataTableMapping("Table", "ClaimInvoiceInfo"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Looks up the treatment date for one claim message. The second query takes the latest
        /// treatment row, since TOP 1 with ORDER BY TreatmentDate DESC picks the newest date.
        /// </summary>
        public DateTime GetLastTreatmentDate(int SeClaimMessageID)
        {
            CmdType = System.Data.CommandType.Text;
            object obj = ExecuteSQLScalar("SELECT LastTreatmentDate FROM SeClaimMessage WHERE SeClaimMessageID = " + SeClaimMessageID);
            // The fallback runs when there is no row or its LastTreatmentDate is DBNull. If it
            // also finds nothing, the 1901 default is returned.
            if (obj == null || obj == DBNull.Value)
                obj = ExecuteSQLScalar("SELECT TOP 1 TreatmentDate FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = " + SeClaimMessageID + " ORDER By TreatmentDate DESC");
            if (obj == null || obj == DBNull.Value)                
                return new DateTime(1901, 1, 1);
            // The cast needs the scalar to be a DateTime; a value of any other type throws
            // InvalidCastException.
            return (DateTime)obj;
        }

        /// <summary>
        /// Returns the SeClaimMessageID for a claim ID, or 0 when nothing usable is found. A null
        /// claimID is searched as an empty string. Single quotes are doubled, so O'B becomes 'O''B'
        /// inside the literal.
        /// </summary>
        public int GetSeClaimMessageIdByClaimID(string claimID)
        {
            CmdType = System.Data.CommandType.Text;
            object obj = ExecuteSQLScalar("SELECT SeClaimMessageID FROM SeClaimMessage WHERE ClaimID = '" + (claimID ?? "").Replace("'", "''") + "'");
            if (obj == null)
                return 0;
            // Only a boxed int is accepted. DBNull, or a number of another type such as long or
            // decimal, gives 0, the same as no row.
            if (obj.GetType() == typeof(int))
                return (int)obj;
            return 0;
        }

        /// <summary>
        /// Returns the patient's claim messages with SubmittedDate between the two dates; BETWEEN
        /// includes both ends. The claimTypes list must not be null, and an empty list adds no type
        /// filter. With includeCorrections false, only rows whose CorrectionType is null or 0 are
        /// kept.
        /// </summary>
        public DataSet GetSeClaimMessageByPatient(int actorID, DateTime submittedFrom, DateTime submittedTo, List<short> claimTypes, bool includeCorrections)
        {
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            StringBuilder sbClaimTypes = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientActor_ID", actorID));
            selectParamsArrList.Add(new SqlParameter("@fromDate", submittedFrom));
            selectParamsArrList.Add(new SqlParameter("@toDate", submittedTo));
            tableMapArray = new ArrayList();

            // The type filter is built in three steps: open the list with the first value, add the
            // rest with commas, then close it. For types 1 and 3 it becomes "AND ClaimType
            // in(1,3)".
            if (claimTypes.Count > 0)
            {
                sbClaimTypes.Append("AND ClaimType in(");
                sbClaimTypes.Append(claimTypes[0]);
            }

            for (int x = 1; x < claimTypes.Count; ++x)
            {
                sbClaimTypes.Append("," + claimTypes[x].ToString());
            }

            if (claimTypes.Count > 0)
            {
                sbClaimTypes.Append(")");
            }


            // The claim types are short values, so they are written into the text as numbers
            // rather than as parameters. The space after @toDate separates the optional type
            // clause.
            queryString.Append("SELECT SeClaimMessageID, ClaimID, OriginalClaimID, PreAssessmentClaimStatus, CreatedDate, SubmittedDate, ClaimAmountResult, OpusClaimAmountResult, ClaimType FROM SeClaimMessage WHERE PatientActor_ID = @PatientActor_ID AND SubmittedDate BETWEEN @fromdate AND @toDate " + sbClaimTypes.ToString());

            if (!includeCorrections) queryString.Append(" AND (CorrectionType is null OR CorrectionType = 0) ");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the business's unhandled response messages of the given type, joined to the file
        /// items whose RequestID equals the message GUID. Handled counts as open when it is 0 or
        /// null. The enum is written as its integer value.
        /// </summary>
        internal DataSet GetSentAttachementsByBusinessID_V2(int businessID, OPUS.Main.FKResoponseType responseType)
        {

            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();

            selectParamsArrList = new ArrayList();            
            tableMapArray = new ArrayList();

            queryString.Append("SELECT * from SeFKResponseMessage as cm, SeClaimMessageFileItems as cmfi ");
            queryString.Append("WHERE cm.SeFKResponseMessageGUID = cmfi.RequestID");
            queryString.Append(" AND ResponseType = " + (int)responseType);
            queryString.Append(" AND cm.Business_ID = " + businessID );
            queryString.Append(" AND (Handled = 0 OR Handled is null)");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeFKResponseMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Returns true when at least one claim message for the patient has FKResponse 4 and a
        /// nonzero ATBUsageCount.
        /// </summary>
        public bool HasPatientClaimForManualHandlingWithATB(int actorId)
        {
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            SelectString = "SELECT * FROM SeClaimMessage WHERE FKResponse = 4 AND ATBUsageCount <> 0 AND PatientActor_ID = @PatientActor_ID";
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientActor_ID", actorId));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Reads the first table by index, so the name in the table mapping does not matter to
            // this check.
            return DataSetToUse.Tables[0].Rows.Count > 0;
        }
         
       /// <summary>
       /// Gives SeClaimMessage and SeClaimMessageTreatments primary keys and a foreign key, then
       /// adds the relation named SeClaimMessageTreatments so a claim row can list its treatment
       /// rows. Both tables must already be loaded, so callers run this after GetData. Table lookup
       /// by name ignores case when only one table matches, so the lowercase spelling in the last
       /// statement still finds the treatments table.
       /// </summary>
       private void SetDataSetRelations_V2()
        {
            string[] PKs = { "SeClaimMessageID" };
            string[] PKs2 = { "SeClaimMessageTreatmentsID" };

            SetPrimaryKeyConstraint(DataSetToUse, "SeClaimMessage", PKs);
            SetPrimaryKeyConstraint(DataSetToUse, "SeClaimMessageTreatments", PKs2);
            SetForeignKeyConstraint(DataSetToUse, "SeClaimMessage", "SeClaimMessageTreatments", "SeClaimMessageID", "SeClaimMessage_ID");

            DataSetToUse.Tables["SeClaimMessage"].ChildRelations.Add("SeClaimMessageTreatments", DataSetToUse.Tables["SeClaimMessage"].Columns["SeClaimMessageID"], DataSetToUse.Tables["SeClaimMessagetreatments"].Columns["SeClaimMessage_ID"]);
        }

        /// <summary>
        /// Sets keys and a parent relation from SeDentalCareContract to its diagnosis rows. It does
        /// the same for message rows only when a SeDentalCareContractMessage table was loaded, so
        /// DataSets without that table pass through without an error.
        /// </summary>
        private void SetDataSetRelations2_V2()
        {
            string[] PKs = { "SeDentalCareContractID" };
            string[] PKs2 = { "SeDentalCareContractDiagnosisID" };
            string[] PKs3 = { "SeDentalCareContractMessageID" };

            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", PKs);
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", PKs2);
            SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractDiagnosis", "SeDentalCareContractID", "SeDentalCareContract_ID");
            DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractDiagnosis", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractDiagnosis"].Columns["SeDentalCareContract_ID"]);

            if (DataSetToUse.Tables.Contains("SeDentalCareContractMessage"))
            {
                SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", PKs3);
                SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractMessage", "SeDentalCareContractID", "SeDentalCareContract_ID");
                DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractMessage", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractMessage"].Columns["SeDentalCareContract_ID"]);
            }  
        }

        /// <summary>
        /// Gives SeDentalCareContract a two-column key of contract ID and message ID, because the
        /// joined query returns one row per contract and message pair. A contract with two messages
        /// then yields two rows with distinct keys. No relations are added.
        /// </summary>
        private void SetDataSetRelations3_V2()
        {
            
             string[] PKs = { "SeDentalCareContractID", "SeDentalCareContractMessageID"};
             string[] PKs2 = { "SeDentalCareContractDiagnosisID" };

            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", PKs);
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", PKs2);
        }

        /// <summary>
        /// Uses the same composite contract key as SetDataSetRelations3_V2 and also keys a separate
        /// SeDentalCareContractMessage table by its own ID.
        /// </summary>
        private void SetDataSetRelations4_V2()
        {

            string[] PKs = { "SeDentalCareContractID", "SeDentalCareContractMessageID" };
            string[] PKs2 = { "SeDentalCareContractDiagnosisID" };
            string[] PKs3 = { "SeDentalCareContractMessageID" };

            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", PKs);
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", PKs2);
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", PKs3);
        }


        /// <summary>
        /// Reads setting 212 from RegSetting and returns it as text. The fixed address is used only
        /// when the scalar is null, such as when there is no row. A NULL column value arrives as
        /// DBNull, whose string form is empty, so that case returns an empty string instead.
        /// </summary>
        public string GetEndPointURL_V2()
        {
            object obj = ExecuteSQLScalar("Select SettingValue from RegSetting where Setting_ID = 212");
            if (obj == null)
                return "https://ws.forsakringskassan.se/ws";
            return obj.ToString();
        }

        /// <summary>
        /// Loads the patient's SeFKPatientActor row, their contracts with CreationType 2, and those
        /// contracts' diagnoses, as three result sets from one batch.
        /// </summary>
        public DataSet GetSeFKPatientByActorID_V2(int ActorID)
        {
           
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();

            int fkSite_tandvard = 2; 
            
            queryString.Append("SELECT * FROM SeFKPatientActor WHERE PatientActorID = @ActorID \n");
            // fkSite_tandvard is a local constant, so concatenating it into the text adds no
            // caller input.
            queryString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + fkSite_tandvard + " \n");
            queryString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            queryString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + fkSite_tandvard + ") ");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // The diagnosis subquery uses the same filter as the contract query, so each loaded
            // diagnosis row has a loaded parent. This matters because the relation adds a
            // constraint by default, and that constraint would reject child rows without a parent.
            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);

            return DataSetToUse;
        }

        /// <summary>
        /// Loads the patient's active contracts of CreationType 2 and 1 with their diagnoses, and
        /// links the two tables by a relation after loading. ORDER BY CreationType puts type 1 rows
        /// before type 2 rows.
        /// </summary>
        public DataSet GetSeDentalCareContractByActorID_V2(int ActorID)
        {
           
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();

            int fkSite_tandvard = 2;
            int fkSite_tandvardSpeciallist = 1; 

            // The two constants give the text "2, 1", which is placed inside both IN lists below.
            string sites = fkSite_tandvard.ToString() + ", " + fkSite_tandvardSpeciallist.ToString(); // hämta både tandvård och tandvårdspecialist
    
            queryString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CreationType IN ("+sites+") ORDER BY CreationType \n");
            queryString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            queryString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CreationType IN (" + sites + ")) ");

            SelectString = queryString.ToString();
         
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);

            return DataSetToUse;
        }

        /// <summary>
        /// Returns only the key, check date and the Amount and Used column pairs from the patient's
        /// SeFKPatientActor row.
        /// </summary>
        public DataSet GetSeFKATBByActorID_V2(int ActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();

            queryString.Append("SELECT [PatientActorID], [LastCheckedDate], [Amount1], [Used1], [Amount2], [Used2] FROM SeFKPatientActor WHERE PatientActorID = @ActorID ");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads one SeFKResponseMessage row by ID. The result table is named SeFkPatientActor by
        /// the mapping, so callers must look it up under that name.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V2(int messageID)
        {
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            SelectString = "SELECT * FROM SeFKResponseMessage WHERE SeFKResponseMessageID = " + messageID;
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Returns the patient's LastCheckedDate. When there is no row or the column is NULL, it
        /// returns 1 January 1901.
        /// </summary>
        public DateTime GetCheckPatientDate_V2(int actorID)
        {
            CmdType = System.Data.CommandType.Text;
            object obj = ExecuteSQLScalar("SELECT LastCheckedDate FROM SeFKPatientActor WHERE PatientActorID = " + actorID);
            if (obj == null || obj == DBNull.Value)
                return new DateTime(1901, 1, 1);

            return (DateTime)obj;
        }
 
        /// <summary>
        /// Loads patient details, contracts and diagnoses into the caller's DataSet, not a new one,
        /// and returns that same object. The IDs come from the patientPK column of the named table.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V2(DataSet ds, string PatientTableName, string patientPK)
        {
           
            DataSetToUse = ds;
            StringBuilder queryString = new StringBuilder();
            StringBuilder idString = new StringBuilder();
            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            // Joins the key values with commas. Rows with keys 12, 15 and 40 give "12,15,40".
            foreach (DataRow dr in ds.Tables[PatientTableName].Rows)
            {
                if (idString.ToString() != "")
                    idString.Append(",");
                idString.Append(dr[patientPK].ToString());
            }
            // With no rows the list becomes NULL. The IN (NULL) filters are still valid SQL and
            // match nothing, so each result set comes back empty.
            if (idString.Length == 0)
                idString.Append("NULL");


            // The left join to SeFKPatientActor keeps patients who have no SeFKPatientActor row;
            // its columns are then null. The inner joins require PatientActor and SePatientActor
            // rows.
            queryString.Append("Select MainActor.ActorID,SeFKPatientActor.*,DisplayedPersonalNo,SePatientActor.CountryCode ,EUCertificateNo,PassportNo ");
            queryString.Append("FROM MainActor INNER JOIN ");
            queryString.Append("PatientActor ON MainActor.ActorID = PatientActor.ActorID INNER JOIN ");
            queryString.Append("SePatientActor ON PatientActor.ActorID = SePatientActor.ActorID LEFT OUTER JOIN ");
            queryString.Append("SeFKPatientActor ON MainActor.ActorID = SeFKPatientActor.PatientActorID ");
            queryString.Append(" WHERE  MainActor.ActorID in (" + idString + ") \n");

            queryString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID in (" + idString + ") \n");
            queryString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            queryString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID in (" + idString + ")) \n");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the IDs of Kode 32001 journal rows in insurance system 200807 that point to the
        /// claim message through TVRID. An empty table means no such row exists.
        /// </summary>
        public DataSet CheckTVRRecord_V2(int seClaimMessageID)
        {
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            SelectString = "SELECT ID FROM Journal WHERE Kode = 32001 and insurancesystem = 200807 AND TVRID = " + seClaimMessageID;
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }
        
        /// <summary>
        /// Loads the clinic's active claim messages with Treated below 1, plus their treatments
        /// ordered by TreatmentDate, and links them. The left join to MainActor keeps claims that
        /// have no actor row, with null names.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V2(string clinicID)
        {
           
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            tableMapArray = new ArrayList();

            queryString.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            // The subquery repeats the claim filter, so each treatment row belongs to a loaded
            // claim. ReferencePrice is the FKHon2 value of the linked journal row, and it is null
            // when no journal row matches.
            queryString.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");
           
            SelectString = queryString.ToString();
         
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            // Runs after GetData because the keys and relation need both tables to exist.
            SetDataSetRelations_V2();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads the clinic's active claim messages with patient names, file item status and count,
        /// and invoice links, plus their treatments, and links the two tables. The right outer join
        /// keeps claims that have no invoiced journal row; their journal and invoice columns are
        /// null.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V2(string clinicID, int fkActorID, bool includeTreated)
        {
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            string selectTreated = "";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            // Journal_1 is the Kode 32001 row tied to the claim through TVRID and holding a
            // FaktID. Journal is the actor's Kode 22000 row on the same FaktID. Betaling supplies
            // the invoice number as FaktID. COUNT of Status counts only file items whose Status is
            // not null.
            queryString.Append(
                "SELECT MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo, SeClaimMessage.*, "
                + "(SELECT TOP 1 SeClaimMessageFileItems.Status FROM SeClaimMessageFileItems WHERE SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID)  AS FileItemStatus, "
                + "(SELECT COUNT(SeClaimMessageFileItems.Status) FROM SeClaimMessageFileItems WHERE SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID) AS FileItemCount, "
                + "Journal_1.ID, Betaling.No AS FaktID, Journal.RefTBID "
                + "FROM Journal AS Journal_1 INNER JOIN "
                + "Journal ON Journal_1.FaktID = Journal.FaktID AND Journal.Kode = 22000 AND Journal.TVRID IS NULL AND Journal.PID = @fkActorID RIGHT OUTER JOIN "
                + "SeClaimMessage ON Journal_1.TVRID = SeClaimMessage.SeClaimMessageID AND Journal_1.Kode = 32001 AND Journal_1.InsuranceSystem = 200807 AND NOT (Journal_1.FaktID IS NULL) LEFT OUTER JOIN "
                + "MainActor ON dbo.SeClaimMessage.PatientActor_ID = dbo.MainActor.ActorID "
                + "LEFT OUTER JOIN Betaling ON Journal_1.FaktID = Betaling.Id "
                + "WHERE SeClaimMessage.ClinicID = @clinicID AND SeClaimMessage.Active = 1 ");

            // With includeTreated, Treated must be one of -1 to 3; otherwise it must be below 1,
            // which also covers values below -1. The fragment ends with a space, which separates
            // it from the next SELECT, because no newline is added between the two statements.
            if (includeTreated)
            {
                selectTreated = " AND SeClaimMessage.Treated in(-1, 0, 1, 2, 3) ";
            }
            else
            {
                selectTreated = " AND SeClaimMessage.Treated < 1 ";
            }

            queryString.Append(selectTreated);

            // The same treated filter is reused in this subquery, so the treatment rows match the
            // claims that were loaded.
            queryString.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 " + selectTreated + " AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");



            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations_V2();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads the clinic's active contracts with CreationType 1 that have an active, untreated
        /// message, one row per contract and message pair, plus their diagnoses. Requiring
        /// SeDentalCareContractMessage.Active = 1 drops the outer-join rows that have no message.
        /// As a result, each message ID is non-null, which the composite key set afterwards needs.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V2(string clinicID, int fkActorID)
        {
      
            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            int creationType = 1;

            queryString.Append("SELECT SeDentalCareContractMessageID, SeDentalCareContract_ID, SeDentalCareContract.*, MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo,SeDentalCareContractMessage.RequestID,SeDentalCareContractMessage.CreatedDate, SeDentalCareContractMessage.SubmitDate, ");
            queryString.Append("SeDentalCareContractMessage.ReceivedStatus,SeDentalCareContractMessage.ReceivedDate, SeDentalCareContractMessage.ResponseMessage, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBDemandAmount, SeDentalCareContractMessage.ATBResponse,SeDentalCareContractMessage.TeethCount,SeDentalCareContractMessage.UntreatedTeethCount,MainContractMessage,Treated ");
            queryString.Append("FROM SeDentalCareContract LEFT OUTER JOIN ");
            queryString.Append("MainActor ON SeDentalCareContract.PatientActor_ID = MainActor.ActorID LEFT OUTER JOIN ");
            queryString.Append("SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID ");
            queryString.Append("WHERE SeDentalCareContract.ClinicID = @clinicID AND SeDentalCareContract.Active = 1 AND SeDentalCareContractMessage.Active = 1 AND Treated < 1 AND SeDentalCareContract.CreationType = " + creationType + " ");
            // The diagnosis subquery applies the same contract, message and CreationType filters
            // as the first statement.
            queryString.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @clinicID AND SeDentalCareContractMessage.Active = 1 AND SeDentalCareContract.Active = 1 And Treated < 1 AND CreationType = " + creationType + ") ");
           
            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            SetDataSetRelations3_V2();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the unbilled Kode 32001 journal rows (Fakturert = 0) for the actor that point to
        /// the claim message, with the customer's number and name and the claim's Treated value.
        /// Each match between journal, claim and customer gives one row.
        /// </summary>
        public DataSet GetClaimInfoByID_V2(int seClaimMessageID, int fkActorID)
        {

            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@seClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();
            
            queryString.Append("SELECT ID as Journal_ID, SeClaimMessageID, CustomerNo, DisplayedName, Treated, Hon, Fakturert ");
            queryString.Append("FROM Journal,SeClaimMessage,Customer ");
            queryString.Append("WHERE Customer.ActorID = SeClaimMessage.PatientActor_ID AND Journal.TVRID = SeClaimMessage.SeClaimMessageID AND TVRID = @SeClaimMessageID AND kode = 32001 AND PID = @fkActorID AND InsuranceSystem = 200807 AND Fakturert = 0 ");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Same query as GetClaimInfoByID_V2, except that it keeps only rows with Fakturert = 1.
        /// </summary>
        public DataSet GetInvoicedClaimInfoByID_V2(int seClaimMessageID, int fkActorID)
        {

            DataSetToUse = new DataSet();
            StringBuilder queryString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@seClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            queryString.Append("SELECT ID as Journal_ID, SeClaimMessageID, CustomerNo, DisplayedName, Treated, Hon, Fakturert ");
            queryString.Append("FROM Journal,SeClaimMessage,Customer ");
            queryString.Append("WHERE Customer.ActorID = SeClaimMessage.PatientActor_ID AND Journal.TVRID = SeClaimMessage.SeClaimMessageID AND TVRID = @SeClaimMessageID AND kode = 32001 AND PID = @fkActorID AND InsuranceSystem = 200807 AND Fakturert = 1 ");

            SelectString = queryString.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));

            CmdType = System.Data.CommandType.Text;
            GetData();

            return DataSetToUse;
        }      
    }
}
