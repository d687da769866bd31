/*
 * Builds and runs read-only SQL queries for dental care contracts, FK patient data, claim messages
 * and their journal rows, and returns filled DataSets or single values. Each query method resets
 * the inherited fields DataSetToUse, selectParamsArrList and tableMapArray, then sets SelectString
 * and CmdType, calls GetData and returns DataSetToUse. Those fields therefore hold only the latest
 * call's state, and the returned DataSet is the same object as DataSetToUse. A batch of several
 * SELECT statements comes back as result sets Table, Table1 and Table2, which the mappings rename
 * to named tables. Some methods then add keys or relations through the SetDataSetRelations
 * helpers, which need those named tables to exist first.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Fetcher class for Dental Integration and FK projects
    /// </summary>
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// Method to set up relations on dataset returned from GetSeDentalCareContractByID_V3.
        /// </summary>
        private void SetDataSetRelations2_V3()
        {
            // Keys the contract and diagnosis tables on their ID columns and links diagnoses to
            // contracts through SeDentalCareContract_ID, so callers can walk from a contract row
            // to its diagnosis rows. The unconditional lookups expect both tables and all named
            // columns to be in the dataset, which is why this only suits the result of the
            // contract query.
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID" });
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
            base.SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractDiagnosis", "SeDentalCareContractID", "SeDentalCareContract_ID");
            DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractDiagnosis", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractDiagnosis"].Columns["SeDentalCareContract_ID"]);

            // The message table is optional here. Only when the dataset holds it is it keyed and
            // linked to contracts in the same way, so a dataset without messages still gets its
            // diagnosis setup.
            if (DataSetToUse.Tables.Contains("SeDentalCareContractMessage"))
            {
                base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", new string[] { "SeDentalCareContractMessageID" });
                base.SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractMessage", "SeDentalCareContractID", "SeDentalCareContract_ID");
                DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractMessage", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractMessage"].Columns["SeDentalCareContract_ID"]);
            }
        }

        /// <summary>
        /// Method to set up relations on dataset returned from GetSubscriptionInfoByClinicID_V3
        /// </summary>
        private void SetDataSetRelations3_V3()
        {
            // The contract table gets a composite key of contract ID and message ID, so the same
            // contract may appear in several rows, one per message. No parent-child relations are
            // added here, only keys.
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID", "SeDentalCareContractMessageID" });
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
        }

        /// <summary>
        /// Method to set up relations on dataset returned from GetDentalCareContractsByClinicID_V3.
        /// </summary>
        private void SetDataSetRelations4_V3()
        {
            // Uses the same composite contract key as SetDataSetRelations3_V3, because
            // GetDentalCareContractsByClinicID_V3 joins contracts with their messages. It also
            // keys the separately fetched message table on its own ID.
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID", "SeDentalCareContractMessageID" });
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
            base.SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", new string[] { "SeDentalCareContractMessageID" });
        }

        /// <summary>
        /// Gets the end point for Forsäkringskassan server against which to use soap messages. If we end up with something else than Forsäkringskassan we should consider creating a mapping table to use to reach a certain endpoint url.
        /// </summary>
        /// <returns>The configured endpoint, or https://ws.forsakringskassan.se/ws if none is set</returns>
        public string GetEndPointURL_V3()
        {
            // Reads the setting with Setting_ID 212. Only a null scalar result selects the
            // built-in default below; any other value is converted with ToString and returned as
            // it is.
            object EndPointURL = base.ExecuteSQLScalar("Select SettingValue from RegSetting where Setting_ID = 212");

            if (EndPointURL == null)
            {
                return "https://ws.forsakringskassan.se/ws";
            }
            else
            {
                return EndPointURL.ToString();
            }
        }



        public DataSet GetSeFKATBByActorID_V3(int ActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));

            tableMapArray = new ArrayList();

            SB.Append("SELECT [PatientActorID], [LastCheckedDate], [Amount1], [Used1], [Amount2], [Used2] FROM SeFKPatientActor WHERE PatientActorID = @ActorID ");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads every column of the response message with the given ID. The integer is formatted
        /// straight into the SQL text, so no parameters are added and selectParamsArrList stays
        /// empty.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V3(int messageID)
        {
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            SelectString = "SELECT * FROM SeFKResponseMessage WHERE SeFKResponseMessageID = " + messageID.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the patient's LastCheckedDate, or 1901-01-01 when the patient has no
        /// SeFKPatientActor row or no date in it, so callers can treat "never checked" as a very
        /// old date.
        /// </summary>
        public DateTime GetCheckPatientDate_V3(int actorID)
        {
            CmdType = CommandType.Text;
            object lastcheckDate = ExecuteSQLScalar("SELECT LastCheckedDate FROM SeFKPatientActor WHERE PatientActorID = " + actorID.ToString());
            if (lastcheckDate == null || lastcheckDate == DBNull.Value)
            {
                return new DateTime(1901, 1, 1);
            }
            else
            {
                // The cast expects the column to come back as a DateTime; a value of any other
                // type would throw InvalidCastException.
                return (DateTime)lastcheckDate;
            }
        }


        /// <summary>
        /// Fetch FK patient information, dental care contracts and diagnoses for the patients in the given table.
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="PatientTableName"></param>
        /// <param name="patientPK"></param>
        public DataSet GetSeFKPatientByActors_V3(DataSet ds, string PatientTableName, string patientPK)
        {
            // The caller's dataset becomes DataSetToUse, so the three fetched tables are added
            // into it next to the patient table, and that same object is returned.
            DataSetToUse = ds;
            StringBuilder SB = new StringBuilder();

            StringBuilder patientList = new StringBuilder();
            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            // Builds a comma-separated ID list from the patientPK column; for example, rows with
            // IDs 5, 9 and 12 give "5,9,12". A separator is added only once the builder is
            // non-empty. The finished list is reused as the IN filter in all three statements.
            foreach (System.Data.DataRow row in ds.Tables[PatientTableName].Rows)
            {
                if (patientList.ToString() != "")
                {
                    patientList.Append(",");
                }
                patientList.Append(row[patientPK].ToString());
            }
            // Without this fallback, an empty patient table would produce "IN ()", which is a SQL
            // syntax error.
            if (patientList.Length == 0)
                patientList.Append("NULL");


            // Because of the inner joins, only actors with both a PatientActor and a
            // SePatientActor row are returned. The left join keeps such actors even when they have
            // no SeFKPatientActor row, in which case those columns come back NULL.
            SB.Append("Select MainActor.ActorID,SeFKPatientActor.*,DisplayedPersonalNo,SePatientActor.CountryCode ,EUCertificateNo,PassportNo ");
            SB.Append("FROM MainActor INNER JOIN ");
            SB.Append("PatientActor ON MainActor.ActorID = PatientActor.ActorID INNER JOIN ");
            SB.Append("SePatientActor ON PatientActor.ActorID = SePatientActor.ActorID LEFT OUTER JOIN ");
            SB.Append("SeFKPatientActor ON MainActor.ActorID = SeFKPatientActor.PatientActorID ");
            SB.Append(" WHERE  MainActor.ActorID in (");
            // With no patient rows the list is "NULL", which matches no row.
            SB.Append(patientList + ") \n");

            // Contracts are matched on PatientActor_ID, and diagnoses are matched through a
            // subquery over the same contracts, so all three result sets cover the same patients.
            SB.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID in (");
            SB.Append(patientList + ") \n");
            SB.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            SB.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID in (");
            SB.Append(patientList + ")) \n");

            SelectString = SB.ToString();

            // Table, Table1 and Table2 are the default names of the result sets in statement
            // order, so these mappings must follow the order in which the statements are appended.
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));

            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Check if kod 32001 record for claim exists in journal.
        /// </summary>
        /// <param name="seClaimMessageID">The id of the claim message</param>
        /// <returns>Dataset with the matching journal records</returns>
        public DataSet CheckTVRRecord_V3(int seClaimMessageID)
        {
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();

            // The claim ID is matched against Journal.TVRID together with the fixed Kode and
            // insurancesystem values. Callers can read an empty Journal table as meaning no such
            // record exists.
            SelectString = "SELECT ID FROM Journal WHERE Kode = 32001 and insurancesystem = 200807 AND TVRID = " + seClaimMessageID.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "Journal"));

            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

       
        /// <summary>
        /// Loads the clinic's active claims with Treated below 1, along with the patient's name and
        /// personal number. The left join to MainActor keeps claims that have no matching actor,
        /// with NULL names. It then loads their treatments, with FKHon2 from the linked journal row
        /// exposed as ReferencePrice. The claim filter is repeated in the treatment subquery so
        /// both tables cover the same claims.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V3(string clinicID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));

            tableMapArray = new ArrayList();
 
            SB.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            SB.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");


            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = CommandType.Text;
            GetData();
            // SetDataSetRelations_V3 runs only after GetData, once the SeClaimMessage and
            // SeClaimMessageTreatments tables exist in the dataset.
            SetDataSetRelations_V3();

            return DataSetToUse;
        }

        /// <summary>
        /// fetch SeClaimMessage for the given clinic, only meant to be used for fetching active claims
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="fkActorID"></param>
        /// <param name="includeTreated">Include claims that are already treated</param>
        public DataSet GetClaimMessageInfoByClinicID_V3(string clinicID, int fkActorID, bool includeTreated)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));

            tableMapArray = new ArrayList();

            // Holds the Treated filter chosen below. It is appended to both statements so the
            // claim rows and the treatment rows stay in step.
            string treatedSql = "";

            SB.Append("SELECT MainActor.FirstName, \n");
            SB.Append("       MainActor.LastName, \n");
            SB.Append("       MainActor.DisplayedPersonalNo, \n");
            SB.Append("       SeClaimMessage.*, \n");
            // The CASE branches are tested in order. A claim with any file item whose ErrorCode is
            // 1 to 999 gets 1, even if other items would match 2 or 3. For example, items with
            // Status 1/ErrorCode 0 and Status 2 give 2. A claim with no file items at all matches
            // no EXISTS test and gets 0.
            SB.Append("       ( CASE \n");
            SB.Append("           WHEN EXISTS (SELECT SeClaimMessageFileItems.Status \n");
            SB.Append("                        FROM   SeClaimMessageFileItems \n");
            SB.Append("                        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID \n");
            SB.Append("                               AND ErrorCode BETWEEN 1 AND 999) THEN 1 \n");
            SB.Append("           WHEN EXISTS (SELECT SeClaimMessageFileItems.Status \n");
            SB.Append("                        FROM   SeClaimMessageFileItems \n");
            SB.Append("                        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID \n");
            SB.Append("                               AND ((Status = 1 AND ErrorCode = 0) OR ErrorCode IS NULL)) THEN 2 \n"); // Claim is successfully sent and received a journalumber, but was not succesfully received or we got a timeout waiting for response
            SB.Append("           WHEN EXISTS (SELECT SeClaimMessageFileItems.Status \n");
            SB.Append("                        FROM   SeClaimMessageFileItems \n");
            SB.Append("                        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID \n");
            SB.Append("                               AND (Status = 2 OR ErrorCode = 1000)) THEN 3 \n"); // Unsuccessfully sent claim - WCF error or forsakringkassan response error
            SB.Append("           ELSE 0 \n");
            SB.Append("         END )                                                                    AS FileItemStatus, \n");
            SB.Append("       (SELECT TOP 1 SeClaimMessageFileItems.SubmittedDate \n");
            SB.Append("        FROM   SeClaimMessageFileItems \n");
            SB.Append("        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID) AS FileSubmittedDate, \n");
            // COUNT over a column counts only non-NULL values. FileItemCount therefore counts
            // items that have a Status, and InvalidFileCount counts items with any non-NULL
            // ErrorCode, including 0. For example, ErrorCodes 0, 5 and NULL give an
            // InvalidFileCount of 2.
            SB.Append("       (SELECT Count(SeClaimMessageFileItems.Status) \n");
            SB.Append("        FROM   SeClaimMessageFileItems \n");
            SB.Append("        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID) AS FileItemCount, \n");
            SB.Append("       (SELECT Count(SeClaimMessageFileItems.ErrorCode) \n");
            SB.Append("        FROM   SeClaimMessageFileItems \n");
            SB.Append("        WHERE  SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID) AS InvalidFileCount, \n");
            SB.Append("       (SELECT TOP 1 SeClaimMessageFileItems.Status FROM SeClaimMessageFileItems ");
            SB.Append("               WHERE SeClaimMessage_SeClaimMessageID = SeClaimMessage.SeClaimMessageID)  AS FileItemLockedState, ");
            // Journal_1 is the claim's kod 32001 row, matched on TVRID, the fixed InsuranceSystem
            // value and a non-NULL FaktID. Journal is a Kode 22000 row with no TVRID and PID equal
            // to @fkActorID that shares that FaktID, and it supplies RefTBID. Betaling.No under
            // the same FaktID is returned as FaktID.
            SB.Append("       Journal_1.ID, \n");
            SB.Append("       Betaling.No                                                                AS FaktID, \n");
            SB.Append("       Journal.RefTBID \n");
            // The inner join between the two journal aliases sits to the left of the right outer
            // join, so every filtered claim is kept. When no pair of journal rows matches, ID,
            // FaktID and RefTBID come back NULL. A claim matched by several journal pairs appears
            // once per pair.
            SB.Append("FROM   Journal AS Journal_1 \n");
            SB.Append("       INNER JOIN Journal \n");
            SB.Append("               ON Journal_1.FaktID = Journal.FaktID \n");
            SB.Append("                  AND Journal.Kode = 22000 \n");
            SB.Append("                  AND Journal.TVRID IS NULL \n");
            SB.Append("                  AND Journal.PID = @fkActorID \n");
            SB.Append("       RIGHT OUTER JOIN SeClaimMessage \n");
            SB.Append("                     ON Journal_1.TVRID = SeClaimMessage.SeClaimMessageID \n");
            SB.Append("                        AND Journal_1.Kode = 32001 \n");
            SB.Append("                        AND Journal_1.InsuranceSystem = 200807 \n");
            SB.Append("                        AND NOT ( Journal_1.FaktID IS NULL ) \n");
            SB.Append("       LEFT OUTER JOIN MainActor \n");
            SB.Append("                    ON dbo.SeClaimMessage.PatientActor_ID = dbo.MainActor.ActorID \n");
            SB.Append("       LEFT OUTER JOIN Betaling \n");
            SB.Append("                    ON Journal_1.FaktID = Betaling.Id \n");
            SB.Append("WHERE  SeClaimMessage.ClinicID = @clinicID \n");
            SB.Append("       AND SeClaimMessage.Active = 1 ");

            // With includeTreated, the filter lists Treated values -1 to 3 explicitly, so a claim
            // with any other Treated value is still left out. Without it, only values below 1 are
            // kept; for example, -1 and 0 pass but 1 does not.
            if (includeTreated)
            {
                treatedSql = " AND SeClaimMessage.Treated in(-1, 0, 1, 2, 3) ";
            }
            else
            {
                treatedSql = " AND SeClaimMessage.Treated < 1 ";
            }

            SB.Append(treatedSql);
            // The treatment subquery repeats Active, treatedSql and ClinicID, so the treatments
            // belong to the same claims as the first result set. AID is coalesced to 0, so
            // SubscriptionID is 0 for treatments with no journal row or a NULL AID.
            SB.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice, coalesce(AID, 0) as SubscriptionID, Fordeling, PriceType As Referral FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 " + treatedSql + " AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = CommandType.Text;
            GetData();
            SetDataSetRelations_V3();

            return DataSetToUse;
        }


        /// <summary>
        /// Fetch the unbilled kod 32001 journal record and customer information for the given claim.
        /// </summary>
        /// <param name="seClaimMessageID">Claim message ID</param>
        /// <param name="fkActorID">FK actor ID</param>
        public DataSet GetClaimInfoByID_V3(int seClaimMessageID, int fkActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@seClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));

            tableMapArray = new ArrayList();

            // The comma-separated FROM list with WHERE conditions acts as an inner join. A claim
            // whose patient has no Customer row, or that has no matching journal row with
            // Fakturert = 0, yields an empty table.
            SB.Append("SELECT ID as Journal_ID, SeClaimMessageID, CustomerNo, DisplayedName, Treated, Hon, Fakturert ");
            SB.Append("FROM Journal,SeClaimMessage,Customer ");
            SB.Append("WHERE Customer.ActorID = SeClaimMessage.PatientActor_ID AND Journal.TVRID = SeClaimMessage.SeClaimMessageID AND TVRID = @SeClaimMessageID AND kode = 32001 AND PID = @fkActorID AND InsuranceSystem = 200807 AND Fakturert = 0 ");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets the fak_id of the pay-journal corresponding to the supplied response id.
        /// </summary>
        /// <param name="SeFKResponseMessageID">The id of the response</param>
        /// <returns>The FaktID, or -1 if none is found</returns>
        public int GetFaktIDByFKResponseMessageID_V3(int SeFKResponseMessageID)
        {
            int faktID = -1;
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SeFKResponseMessageID", SeFKResponseMessageID));

            tableMapArray = new ArrayList();

            SB.Append("SELECT ID, FaktID FROM Journal WHERE insuranceSystem = 200807 AND Kode = 22000 AND FaktID is not null AND refTBID = @SeFKResponseMessageID");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "Journal"));

            CmdType = CommandType.Text;
            GetData();

            // When several journal rows match, only the first row's FaktID is used. The query
            // already excludes NULL FaktID. The value passes through ToString and int.Parse, so a
            // non-integer value would throw FormatException.
            if (DataSetToUse.Tables["Journal"].Rows.Count > 0)
            {
                faktID = int.Parse(DataSetToUse.Tables["Journal"].Rows[0]["FaktID"].ToString());
            }

            return faktID;
        }

        /// <summary>
        /// Runs the same two statements, mappings and relation step as
        /// GetClaimMessageByClinicID_V3: the clinic's active claims with Treated below 1, and their
        /// treatments ordered by TreatmentDate.
        /// </summary>
        public DataSet GetUnHandledClaimMessageByClinicID_V3(string clinicID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));

            tableMapArray = new ArrayList();

            SB.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            SB.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = CommandType.Text;
            GetData();
            SetDataSetRelations_V3();

            return DataSetToUse;
        }

        /// <summary>
        /// Get dental care contracts by clinicID and treated state
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="treated">Treated state</param>
        public DataSet GetDentalCareContractsByClinicID_V3(string clinicID, List<short> treated)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();
            StringBuilder StateList = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));

            tableMapArray = new ArrayList();


            // Builds the IN list from the treated states; for example, {0, 1} becomes "0,1".
            // Because the values are shorts, only digits, commas and minus signs enter the SQL
            // text. With an empty list the statements contain "Treated in()" and the query fails.
            for (int i = 0; i < treated.Count; i++)
            {
                if (StateList.ToString() != "")
                {
                    StateList.Append(",");
                }
                StateList.Append(treated[i]);
            }

            // The first statement joins contracts with their messages, so a contract appears once
            // per matching message in the clinic. That is why SetDataSetRelations4_V3 keys this
            // table on contract ID plus message ID.
            SB.Append("SELECT * FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @ClinicID AND Treated in(" + StateList.ToString() + ") ");
            // Selects only diagnosis rows whose contract ID is NULL, so this table holds unlinked
            // diagnoses rather than those of the fetched contracts.
            SB.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID is null ");
            // Messages are limited to the clinic through the contract subquery and to the same
            // Treated states as the first statement.
            SB.Append("SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE ClinicID = @clinicID) AND Treated in(" + StateList.ToString() + ") ");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalCareContractMessage"));


            CmdType = CommandType.Text;
            GetData();
            // SetDataSetRelations4_V3 adds keys only, so callers get no DataRelations between
            // these three tables.
            SetDataSetRelations4_V3();
            return DataSetToUse;
        }


        /// <summary>
        /// fetch SeClaimMessage
        /// </summary>
        /// <param name="ID"></param>
        public DataSet GetClaimMessageByID_V3(int ID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SeClaimMessageID", ID));

            tableMapArray = new ArrayList();

            // The first statement returns the claim row itself. The second returns its treatments
            // in TreatmentDate order, joined to their journal rows.
            SB.Append("SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID \n");
            SB.Append("SELECT *, ");
            // The file item subqueries match the claim column against the treatment's claim ID, so
            // the counts reflect file items of that treatment's claim.
            SB.Append("(select MAX(Status) from SeClaimMessageFileItems where ");
            SB.Append("SeClaimMessageFileItems.SeClaimMessage_SeClaimMessageID = ");
            SB.Append("SeClaimMessageTreatments.SeClaimMessage_ID) as FileItemStatus,");
            SB.Append("(select COUNT(*) from SeClaimMessageFileItems where ");
            SB.Append("SeClaimMessageFileItems.SeClaimMessage_SeClaimMessageID = ");
            SB.Append("SeClaimMessageTreatments.SeClaimMessage_ID) as FileItemCount, ");
			// SELECT * over the left join brings in the columns of both tables, and the aliases
			// Text, Referral, ReferencePrice and SubscriptionID are added on top. AID is coalesced
			// to 0, so treatments without a journal row get a SubscriptionID of 0.
			SB.Append("FKHon2 AS ReferencePrice, Tekst AS [Text], PriceType As Referral, coalesce(AID, 0) as SubscriptionID FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID = @SeClaimMessageID ORDER BY TreatmentDate\n");
            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));

            CmdType = CommandType.Text;
            GetData();
            // Relations are set only after GetData has created both mapped tables.
            SetDataSetRelations_V3();
            return DataSetToUse;
        }
    }


}
