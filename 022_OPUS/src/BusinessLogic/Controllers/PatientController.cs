using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities.MergePatients;
using OPUS.Main;
using Rallavik.BusinessLogic.Helpers;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;



namespace OPUS.BusinessLogic.Controllers
{
    public class PatientController
    {
        private static ServiceLogger<PatientController> _logger = new ServiceLogger<PatientController>();

        /// <summary>
        /// Inactivate or Reactivate a patient
        /// </summary>
        /// <param name="actorID">The patient to update</param>
        /// <param name="active">Whether patient is active or not</param>
        public void SetPatientActive(int actorID, bool active)
        {
            string query = "UPDATE MainActor SET Active = @Active WHERE ActorID = @ActorID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Active", active));
            parameters.Add(new SqlParameter("ActorID", actorID));
            // The two updates each run without a transaction, so a failure in the second leaves
            // Active changed and RegQuitted unchanged.
            DatabaseFactory.ExecuteDataSet(query, null, parameters);

            // Also need to reset RegQuitted if we are setting active = 1
            query = "UPDATE PatientActor SET RegQuitted = null WHERE ActorID = @ActorID";
            parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Active", active));
            parameters.Add(new SqlParameter("ActorID", actorID));
            DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }


        /// <summary>
        /// Merge a list of secondary patients into a primary patient atomically.
        /// All secondaries merge into Primary (sequentially, as each grows primary's data);
        /// a combined health declaration is created for the primary patient.
        /// On any failure the entire transaction is rolled back — no partial merges in DB.
        /// </summary>
        public MergeAllPatientsResult MergeAllPatients(
            int primaryActorID,
            List<int> secondaryActorIds,
            int employeeActorId,
            int userId,
            int journalBid,
            Dictionary<int, string> patientLabels,
            Guid sessionId,
            string movedToFormat = "Merged: Moved to patient {0}",
            string setAsPrimaryFormat = "Merged: Set as primary — records received from {0}")
        {
            var result = new MergeAllPatientsResult();
            // The primary goes last in this list; the list only feeds the 10100 resolution, which
            // needs to see the primary's entries too.
            var allPatientIds = new List<int>(secondaryActorIds) { primaryActorID };
            DateTime mergeDate = DateTime.Now;
            SqlTransaction sqlTrans = null;

            try
            {
                var conn = Facade.Connection.CreateConnection();
                // Every step below runs on this one transaction, so the whole batch commits or
                // rolls back together.
                sqlTrans = conn.BeginTransaction();

                // Resolve multiple Kode 10100 increment entries to a single one
                ResolveKode10100BeforeMerge(allPatientIds, sqlTrans);

                // --- Phase 1: move all secondaries into primary one at a time ---
                foreach (int secondaryId in secondaryActorIds)
                {
                    string secondaryLabel;
                    // A label is split at its first space into number and name. Example: "1234 Ola
                    // Nordmann" gives number "1234" and name "Ola Nordmann". With no label the
                    // actor ID is used as the number and the name is empty.
                    var parts = (patientLabels.TryGetValue(secondaryId, out secondaryLabel) ? secondaryLabel : secondaryId.ToString()).Split(new[] { ' ' }, 2);
                    string secNr   = parts.Length > 0 ? parts[0] : "";
                    string secName = parts.Length > 1 ? parts[1] : "";

                    List<CancelledPendingSms> cancelled;
                    int mergeID = MergePatients(primaryActorID, secondaryId, userId, secNr, secName, sessionId, out cancelled, sqlTrans);
                    result.MergeIDs.Add(mergeID);
                    result.CancelledPendingSms.AddRange(cancelled);
                }

                // --- Phase 2: build combined health declaration ---
                CreateCombinedHealthDeclaration(primaryActorID, mergeDate, employeeActorId, userId, result.MergeIDs, sqlTrans);
                RefreshNBHealth(primaryActorID, sqlTrans);
                // Secondaries are refreshed as well, since their health rows have just moved away.
                foreach (int secondaryId in secondaryActorIds)
                {
                    RefreshNBHealth(secondaryId, sqlTrans);
                }

                // --- Phase 3: patient-level journal entries ---
                InsertMergeJournalEntries(primaryActorID, secondaryActorIds, userId, journalBid, patientLabels, movedToFormat, setAsPrimaryFormat, sqlTrans);

                sqlTrans.Commit();
            }
            catch
            {
                if (sqlTrans != null)
                    sqlTrans.Rollback();
                throw;
            }

            return result;
        }


        /// <summary>
        /// Merges context information from one patient into another
        /// </summary>
        /// <param name="primaryActorID">The primary (to remain) patient</param>
        /// <param name="secondaryActorID">The secondary (to be merged)</param>
        /// <param name="cancelledPendingSms">SMS rows that were Pending/Sent for the secondary patient and have now been cancelled</param>
        /// <param name="sqlTrans"></param>
        public int MergePatients(int primaryActorID, int secondaryActorID, int userID, string secondaryPatientNumber, string secondaryPatientName, Guid sessionId, out List<CancelledPendingSms> cancelledPendingSms, SqlTransaction sqlTrans = null)
        {
            // With no transaction passed in, this merge opens and commits its own. When called
            // from MergeAllPatients, the caller's transaction is used and commit is left to the
            // caller.
            bool localTransaction = (sqlTrans == null);
            if (localTransaction) sqlTrans = Facade.Connection.CreateConnection().BeginTransaction();

            try
            {
                var mergeDate = DateTime.Now;

                // Insert merge header first — must exist before InsertMergeRows references it
                int mergeID = InsertMergeHeader(primaryActorID, secondaryActorID, secondaryPatientNumber, secondaryPatientName, userID, mergeDate, sessionId, sqlTrans);

                foreach (var table in MergeTables.All)
                {
                    // Table conditions are joined with spaces after the WHERE clause, so each
                    // condition has to bring its own leading AND or OR.
                    string extraCondition = table.Conditions.Length > 0 ? " " + string.Join(" ", table.Conditions) : "";
                    string extraSet = table.ExtraSetClause != null ? ", " + table.ExtraSetClause : "";

                    // Snapshot affected rows BEFORE the UPDATE changes the actor ID
                    InsertMergeRows(mergeID, secondaryActorID, table, extraCondition, sqlTrans);

                    // Each table is repointed only after its rows are snapshotted into
                    // PatientMergeRow; both statements use the same PID column and conditions, so
                    // the snapshot lists exactly the rows this UPDATE moves.
                    string query = "UPDATE " + table.TableName + " SET " + table.PIDColumnName + " = @P" + extraSet + 
                                    " WHERE " + table.PIDColumnName + " = @S " + extraCondition;

                    DatabaseFactory.ExecuteNonQuery(query, sqlTrans, new List<SqlParameter>{
                        new SqlParameter("@P", primaryActorID),
                        new SqlParameter("@S", secondaryActorID)
                    });
                }

                // Cancel any Pending (1) or Sent (32) SMS rows before deactivating the patient.
                // Note: multi-booking SMS rows reference multiple Booking records, we must look up the
                // secondary patient's SMS bookings before cancelling them.
                cancelledPendingSms = CancelPendingSecondarySms(secondaryActorID, sqlTrans);

                // Deactivate secondary patient
                DatabaseFactory.ExecuteNonQuery(@"
                    UPDATE MainActor    SET Active     = 0    WHERE ActorID = @S;
                    UPDATE PatientActor SET RegQuitted = @Now, RegMerged = @Now WHERE ActorID = @S;", sqlTrans, new List<SqlParameter> { new SqlParameter("@S", secondaryActorID),
                    new SqlParameter("@Now", mergeDate) });

                if (localTransaction) sqlTrans.Commit();
                return mergeID;
            }
            catch
            {
                if (localTransaction && sqlTrans != null)
                    sqlTrans.Rollback();
                throw;
            }
        }

        /// <summary>
        /// Finds Pending (1) or Sent (32) SMS rows for the secondary patient, collects their
        /// booking details, then cancels them. The booking details are returned to the caller.
        /// </summary>
        private List<CancelledPendingSms> CancelPendingSecondarySms(int secondaryActorID, SqlTransaction sqlTrans)
        {
            var result = new List<CancelledPendingSms>();

            string selectQuery = @"
                SELECT DISTINCT LBS.Booking_ID, S.Type, B.Business_ID, B.RespEmployee_ID, B.Start, B.[End]
                FROM SMS S
                JOIN lnkBookingSMS LBS ON LBS.SMS_ID = S.SMSID
                JOIN Booking B ON B.BookingID = LBS.Booking_ID
                WHERE S.Customer_ID = @S AND S.Status IN (1, 32)";

            var dtSel = DatabaseFactory.ExecuteDataSet(selectQuery, sqlTrans, new List<SqlParameter> { new SqlParameter("@S", secondaryActorID) });
            if (dtSel.Tables.Count > 0)
            {
                foreach (DataRow dr in dtSel.Tables[0].Rows)
                {
                    result.Add(new CancelledPendingSms
                    {
                        BookingID     = Convert.ToInt32(dr["Booking_ID"]),
                        SmsType       = (SMS_Type)Convert.ToInt32(dr["Type"]),
                        BusinessID    = Convert.ToInt32(dr["Business_ID"]),
                        EmployeeID    = Convert.ToInt32(dr["RespEmployee_ID"]),
                        ActivityStart = Convert.ToDateTime(dr["Start"]),
                        ActivityEnd   = Convert.ToDateTime(dr["End"])
                    });
                }
            }

            // Both this UPDATE and the SELECT above filter on status 1 or 32, so the rows returned
            // to the caller are the ones cancelled here, status 16.
            string cancelQuery = "UPDATE SMS SET Status = @Cancelled WHERE Customer_ID = @S AND Status IN (1, 32)";
            DatabaseFactory.ExecuteNonQuery(cancelQuery, sqlTrans, new List<SqlParameter> {
                new SqlParameter("@Cancelled", (short)16),
                new SqlParameter("@S", secondaryActorID) });

            return result;
        }

        /// <summary>
        /// Inserts the master merge header row and returns its identity ID.
        /// </summary>
        private int InsertMergeHeader(int primaryActorID, int secondaryActorID, string patientNumber, string patientName, int userID, DateTime mergeDate, Guid sessionGuid, SqlTransaction sqlTrans)
        {            
            string query = @"
                INSERT INTO PatientMerge (SessionGuid, PrimaryActor_ID, SecondaryActor_ID, PatientNumber, PatientName, MergeDate, User_ID)
                VALUES (@Session, @Primary, @Secondary, @Number, @Name, @Now, @User);
                SELECT CAST(SCOPE_IDENTITY() AS INT);";

            var dt = DatabaseFactory.ExecuteDataSet(query, sqlTrans, new List<SqlParameter> { new SqlParameter("@Session", sessionGuid),
                new SqlParameter("@Primary", primaryActorID),
                new SqlParameter("@Secondary", secondaryActorID),
                new SqlParameter("@Number", patientNumber ?? (object)DBNull.Value),
                new SqlParameter("@Name", patientName ?? (object)DBNull.Value),
                new SqlParameter("@Now", mergeDate),
                new SqlParameter("@User", userID) });

            // SCOPE_IDENTITY returns the ID from this batch's INSERT, not an ID created by
            // triggers or other sessions.
            return Convert.ToInt32(dt.Tables[0].Rows[0][0]);
        }

        /// <summary>
        /// Records which rows of a given table belong to the secondary actor before their PID is changed,
        /// linking each snapshot row back to the merge header created by InsertMergeHeader.
        /// </summary>
        private void InsertMergeRows(int mergeID, int secondaryActorID, MergeTable table, string conditions, SqlTransaction sqlTrans)
        {
            // Any failure while writing the snapshot is swallowed so the merge itself still goes
            // through; the cost is that a table can be moved with no PatientMergeRow entries
            // recorded for it.
            try
            {
                bool isJournal    = table.TableName == "Journal";
                bool usesGuidPK   = table.PrimaryKeyColumnName.EndsWith("GUID", StringComparison.OrdinalIgnoreCase);

                string insertCols, selectCols;
                // Journal rows get a fuller snapshot of their clinical and fee columns. Other
                // tables record only key and date, with the key going to RecordGUID or RecordID
                // depending on the key column's name.
                if (isJournal)
                {
                    insertCols = "MergeID, TableName, RecordID, Dato, Status, Tann, Kode, Tekst, Hon, FkHon, RefHon, AHon";
                    selectCols = "@MergeID, 'Journal', ID, Dato, Status, Tann, Kode, Tekst, Hon, FkHon, RefHon, AHon";
                }
                else if (usesGuidPK)
                {
                    string dateExpr = table.DateColumnName != null ? table.DateColumnName : "NULL";
                    insertCols = "MergeID, TableName, RecordGUID, Dato";
                    selectCols = "@MergeID, '" + table.TableName + "', " + table.PrimaryKeyColumnName + ", " + dateExpr;
                }
                else
                {
                    string dateExpr = table.DateColumnName != null ? table.DateColumnName : "NULL";
                    insertCols = "MergeID, TableName, RecordID, Dato";
                    selectCols = "@MergeID, '" + table.TableName + "', " + table.PrimaryKeyColumnName + ", " + dateExpr;
                }

                string query = @"
                    INSERT INTO PatientMergeRow (" + insertCols + @")
                    SELECT " + selectCols + @"
                    FROM " + table.TableName + " WHERE " + table.PIDColumnName + " = @S " + conditions;

                DatabaseFactory.ExecuteNonQuery(query, sqlTrans, new List<SqlParameter> { new SqlParameter("@S", secondaryActorID), new SqlParameter("@MergeID", mergeID) });
            }
            catch
            {
                // Don't break the merge
            }
        }

        /// <summary>
        /// Creates a single combined Health declaration for the primary patient.
        /// Takes the most positive (greatest clinical concern) value per field across all patients.
        /// </summary>
        private void CreateCombinedHealthDeclaration(int primaryActorID, DateTime mergeDate, int employeeID, int userID, List<int> mergeIDs, SqlTransaction sqlTrans = null)
        {
            var checkDt = DatabaseFactory.ExecuteDataSet(
                "SELECT COUNT(*) FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0",
                sqlTrans, new List<SqlParameter> { new SqlParameter("@PatientID", primaryActorID) });

            // When the primary has no valid health declaration after the moves, none is created.
            // In that case no 'Health' rows are linked to the merges either.
            if (Convert.ToInt32(checkDt.Tables[0].Rows[0][0]) == 0) return;

            // Flag fields take the MAX over all valid declarations, so one positive value wins.
            // Text fields take the newest non-empty value by RegDate. HealthProp values are
            // combined per HealthField_ID in the same way, and medications are copied with
            // duplicates removed.
            var result = DatabaseFactory.ExecuteDataSet(@"
DECLARE @NewHealthID INT;

INSERT INTO Health (Patient_ID, Employee_ID, User_ID, RegDate, MedicalTreatment, MTNotes, StateOfHealth,
                     Cave, UseOfMedication, Pregnant, LastTreatment, VisitCause, Notes, Invalid,
                     GeneralPractitionerName, GeneralPractitionerHPR, Merged)
SELECT
    @PatientID,
    @EmployeeID,
    @UserID,
    @RegDate,
    MAX(CAST(MedicalTreatment AS INT)),
    (SELECT TOP 1 MTNotes FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND MTNotes IS NOT NULL AND MTNotes <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 StateOfHealth FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND StateOfHealth IS NOT NULL ORDER BY RegDate DESC),
    MAX(CAST(Cave AS INT)),
    (SELECT TOP 1 UseOfMedication FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND UseOfMedication IS NOT NULL AND UseOfMedication <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 Pregnant FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND Pregnant IS NOT NULL AND Pregnant <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 LastTreatment FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND LastTreatment IS NOT NULL AND LastTreatment <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 VisitCause FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND VisitCause IS NOT NULL AND VisitCause <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 Notes FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND Notes IS NOT NULL AND Notes <> '' ORDER BY RegDate DESC),
    0,
    (SELECT TOP 1 GeneralPractitionerName FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND GeneralPractitionerName IS NOT NULL AND GeneralPractitionerName <> '' ORDER BY RegDate DESC),
    (SELECT TOP 1 GeneralPractitionerHPR FROM Health WHERE Patient_ID = @PatientID AND Invalid = 0 AND GeneralPractitionerHPR IS NOT NULL ORDER BY RegDate DESC),
    @Merged
FROM Health
WHERE Patient_ID = @PatientID AND Invalid = 0;

SET @NewHealthID = SCOPE_IDENTITY();

INSERT INTO HealthProp (Health_ID, HealthField_ID, PropValue, PropCode, PropNB)
SELECT
    @NewHealthID,
    hp.HealthField_ID,
    MAX(CAST(hp.PropValue AS INT)),
    MAX(hp.PropCode),
    (SELECT TOP 1 hp2.PropNB FROM HealthProp hp2
        JOIN Health h2 ON h2.HealthID = hp2.Health_ID
        WHERE h2.Patient_ID = @PatientID AND h2.Invalid = 0
          AND hp2.HealthField_ID = hp.HealthField_ID AND hp2.PropValue = 1
          AND hp2.PropNB IS NOT NULL AND hp2.PropNB <> ''
        ORDER BY h2.RegDate DESC)
FROM HealthProp hp
JOIN Health h ON h.HealthID = hp.Health_ID
WHERE h.Patient_ID = @PatientID AND h.Invalid = 0 AND h.HealthID <> @NewHealthID
GROUP BY hp.HealthField_ID;

INSERT INTO UseOfMedicament (Health_ID, Medicament_ID, Notes)
SELECT DISTINCT @NewHealthID, uom.Medicament_ID, uom.Notes
FROM UseOfMedicament uom
JOIN Health h ON h.HealthID = uom.Health_ID
WHERE h.Patient_ID = @PatientID AND h.Invalid = 0 AND h.HealthID <> @NewHealthID;

SELECT @NewHealthID AS NewHealthID;
",
            sqlTrans,
            new List<SqlParameter> {
            new SqlParameter("@PatientID", primaryActorID),
            new SqlParameter("@EmployeeID", employeeID),
            new SqlParameter("@UserID", userID),
            new SqlParameter("@RegDate", mergeDate),
            new SqlParameter("@Merged", 2) });

            // The new declaration is logged against every merge in the session, so each merge
            // header shows the combined record it helped produce.
            int newHealthId = Convert.ToInt32(result.Tables[0].Rows[0]["NewHealthID"]);

            foreach (int mergeID in mergeIDs)
            {
                DatabaseFactory.ExecuteNonQuery(
                    @"INSERT INTO PatientMergeRow (MergeID, TableName, RecordID, Dato) VALUES (@MergeID, 'Health', @RecordID, @Dato)",
                    sqlTrans, new List<SqlParameter> { new SqlParameter("@MergeID", mergeID), new SqlParameter("@RecordID", newHealthId), new SqlParameter("@Dato", mergeDate) });
            }
        }


        /// <summary>
        /// Recalculates the NB (needs-break / patient info box) field for a patient by calling
        /// the UpdateNBHealth stored procedure using the patient's actor ID.
        /// </summary>
        /// <param name="patientActorId">ActorID of the patient to refresh NB for.</param>
        /// <param name="sqlTrans">If supplied, execute on this transaction; otherwise uses a plain connection.</param>
        private void RefreshNBHealth(int patientActorId, SqlTransaction sqlTrans = null)
        {
            DatabaseFactory.ExecuteDataSet("UpdateNBHealth", sqlTrans, new List<SqlParameter> { new SqlParameter("@DentalActorID", patientActorId) }, null, 30, CommandType.StoredProcedure);
        }

        /// <summary>
        /// Returns a dictionary of actorID → patient nr string ("PatientNumber PatientName").
        /// </summary>
        public Dictionary<int, string> GetPatientNrLabels(List<int> ids)
        {
            // Passing an empty ids list produces "IN ()", which is invalid SQL. IDs missing from
            // CustomerActor get no entry in the returned dictionary.
            string idList = string.Join(",", ids);
            var dt = DatabaseFactory.ExecuteDataSet(
                @"SELECT ma.ActorID, ca.CustomerNo, ma.FirstName, ma.LastName
                   FROM MainActor ma
                   JOIN CustomerActor ca ON ca.ActorID = ma.ActorID
                   WHERE ma.ActorID IN (" + idList + ")");
            var dict = new Dictionary<int, string>();
            foreach (DataRow dr in dt.Tables[0].Rows)
            {
                int actorID = Convert.ToInt32(dr["ActorID"]);
                // Trim removes the trailing space when the last name is null or empty.
                dict[actorID] = string.Format("{0} {1} {2}", dr["CustomerNo"], dr["FirstName"], dr["LastName"]).Trim();
            }
            return dict;
        }

        /// <summary>
        /// Writes all patient-level Journal entries for a merge session.
        /// </summary>
        public void InsertMergeJournalEntries(int primaryActorId, List<int> secondaryActorIds, int userId, int bid,
            Dictionary<int, string> patientLabels, string movedToFormat = "Merged: Moved to patient {0}", string setAsPrimaryFormat = "Merged: Set as primary — records received from {0}",
            SqlTransaction sqlTrans = null)
        {
            string joinQuery = @"INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Status, User_ID, Fakturert) VALUES (@Bid, 0, @PID, @Kode, @Tekst, @Dato, 'U', @UserId, 0)";
            string primaryLabel;
            // When there is no label for the primary, primaryLabel stays null, and the format
            // fills {0} with an empty string.
            patientLabels.TryGetValue(primaryActorId, out primaryLabel);
            // Each secondary gets its own "moved to" entry; the primary then gets one entry naming
            // all secondaries. All entries use Kode 21010 and status 'U'.
            foreach (int id in secondaryActorIds)
            {
                DatabaseFactory.ExecuteNonQuery(joinQuery, sqlTrans, new List<SqlParameter> {
                    new SqlParameter("@Bid", bid),                    
                    new SqlParameter("@PID", id),
                    new SqlParameter("@Kode", (short)21010),
                    new SqlParameter("@Tekst", string.Format(movedToFormat, primaryLabel)),
                    new SqlParameter("@Dato", DateTime.Now),
                    new SqlParameter("@UserId", userId) });
            }

            string secList = string.Join(", ", secondaryActorIds.Select(id =>
            {
                string lbl;
                return patientLabels.TryGetValue(id, out lbl) ? lbl : id.ToString();
            }));
            DatabaseFactory.ExecuteNonQuery(joinQuery, sqlTrans, new List<SqlParameter> {
                new SqlParameter("@Bid", bid),                
                new SqlParameter("@PID", primaryActorId),
                new SqlParameter("@Kode", (short)21010),
                new SqlParameter("@Tekst", string.Format(setAsPrimaryFormat, secList)),
                new SqlParameter("@Dato", DateTime.Now),
                new SqlParameter("@UserId", userId) });
        }


        /// <summary>
        /// Before merging, check if there are multiple Kode = 10100 entries from different patients (if we are
        /// including the primary actor ID then allPatientsIds must contain it)
        /// If so we only keep the earliest record (will be the one imported from FM but in the rare event that all have
        /// been imported from opus we can't really say which was first so the oldest will do as well)
        /// </summary>
        public void ResolveKode10100BeforeMerge(List<int> allPatientIds, SqlTransaction sqlTrans = null)
        {
            // With fewer than two patients there is nothing to resolve. A null or empty list also
            // returns here, so the IN list built below is never empty.
            if (allPatientIds == null || allPatientIds.Count < 2) return;

            string idList = string.Join(",", allPatientIds);
            var dt = DatabaseFactory.ExecuteDataSet(@"
                SELECT TOP 1 PID FROM Journal
                WHERE Kode = @Kode AND PID IN (" + idList + @")
                ORDER BY Dato ASC", sqlTrans, new List<SqlParameter> { new SqlParameter("@Kode", (short)10100) });

            if (dt.Tables[0].Rows.Count == 0) return;
            // TOP 1 ordered by Dato ascending picks the patient owning the oldest 10100 entry. All
            // of that patient's 10100 rows are kept, so if it has several of its own, they all
            // survive.
            int keepPid = Convert.ToInt32(dt.Tables[0].Rows[0]["PID"]);

            // Other patients' 10100 rows are reset to 0 rather than deleted, so they stay in the
            // journal and only lose the code.
            DatabaseFactory.ExecuteNonQuery(@"
                UPDATE Journal SET Kode = 0
                WHERE Kode = @Kode AND PID IN (" + idList + @") AND PID <> @KeepPid",
                sqlTrans, new List<SqlParameter> { new SqlParameter("@Kode", (short)10100), new SqlParameter("@KeepPid", keepPid) });
        }


        #region MergeActions - OLD OPUS VERSION

        /// <summary>
        /// Permamently merges an ortho patient into a dental patient: deactivates the ortho patient
        /// and moves its 22200 journal entries to the dental patient.
        /// </summary>
        /// <param name="primaryActorID">Dental patient that is the primary patient</param>
        /// <param name="secondaryActorID">Ortho patient that should be merged into the dental patient</param>
        public void MergePatientInFM(int primaryActorID, int secondaryActorID)
        {
            string query = @"
UPDATE MainActor SET Active = 0 WHERE ActorID = @SecondaryActorID; 
UPDATE PatientActor SET RegQuitted = @RegQuitted WHERE ActorID = @SecondaryActorID; 
UPDATE Journal SET PID = @PrimaryActorID WHERE PID = @SecondaryActorID AND Kode = 22200; ";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PrimaryActorID", primaryActorID));
            parameters.Add(new SqlParameter("SecondaryActorID", secondaryActorID));
            parameters.Add(new SqlParameter("RegQuitted", DateTime.Now));

            DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        #endregion

        #region GetPatientInformation

        /// <summary>
        /// Gets patient medicines from the newest health card
        /// </summary>
        /// <param name="actorID">Patient to use</param>
        /// <returns>the patients medicines</returns>
        public DataSet GetPatientMedicineFromHealthCard(int actorID)
        {
            string query = @"SELECT MedicamentName from UseOfMedicament LEFT JOIN Medicament on UseOfMedicament.Medicament_ID = Medicament.MedicamentID WHERE Health_ID in (select top 1 HealthID from health where Patient_ID = @actorID order by regdate DESC)";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ActorID", actorID));
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Gets a dataset of Country Codes with with the data columns Code, Description
        /// </summary>
        /// <returns></returns>
        public DataSet GetCountryCodes()
        {
            string query = "SELECT Code, Description FROM CountryCode ORDER BY Code; ";
            List<SqlParameter> parameters = new List<SqlParameter>();
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        #endregion

        #region Ortho

        /// <summary>
        /// Gets the patient's general practitioner from the newest health card
        /// </summary>
        /// <param name="actorID">Patient to use</param>
        /// <returns>the patients general practitioner name and HPR</returns>
        public DataSet GetPatientGeneralPractitionerFromHealthCard(int actorID)
        {
            string query = @"SELECT GeneralPractitionerName, GeneralPractitionerHPR from Health WHERE HealthID in (select top 1 HealthID from health where Patient_ID = @actorID order by regdate DESC)";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ActorID", actorID));
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Compares the last X-ray or Photo date againt the specified weeks
        /// </summary>
        /// <param name="actorID">Patient to use</param>
        /// <param name="weeks">integer with the number of weeks</param>
        /// <returns>Return "True" if the number of weeks are reached, otherwise return "False"</returns>
        public bool TimeToAlertRegardingXray(int actorID, int weeks)
        {
            bool timeToAlert = false;
            DateTime lastXrayPhoto;
            DateTime todaysDate = DateTime.Now;
            // Example: 6 weeks gives 42 days. If the last x-ray or photo was on the 1st, the alert
            // starts on the 43rd day, at the same time of day.
            double days = weeks * 7;
            string query = @"SELECT MAX(Dato) as Date FROM Journal where (Kode = 25500 OR Kode = 29200) and PID = @actorID";

            try
            {
                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("ActorID", actorID));
                DataSet result = DatabaseFactory.ExecuteDataSet(query, null, parameters);

                // MAX over no rows returns DBNull, which becomes an empty string. TryParse then
                // fails, so a patient with no x-ray or photo entry never triggers an alert.
                if (DateTime.TryParse(result.Tables[0].Rows[0][0].ToString(), out lastXrayPhoto))
                {
                    DateTime lastXrayPlusX = lastXrayPhoto.AddDays(days);

                    if (todaysDate >= lastXrayPlusX)
                        timeToAlert = true;
                }

                return timeToAlert;
            }
            catch (Exception e)
            {
                _logger.Error("Error getting the last Xray date from patient journal, query " + query, e);
                return false;
            }
        }

        /// <summary>
        /// Gets the first Ortho Clinical note by date
        /// </summary>
        /// <param name="actorId"></param>
        /// <returns></returns>
        public DataRow GetOrthoClinical(int actorId)
        {
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT Journal.Dato AS Dato, kjoKlinisk.* FROM Journal " +
                "INNER JOIN kjoKlinisk ON Journal.RefTBID = kjoKlinisk.ID WHERE Journal.Kode = 12200" +
                " AND Journal.PID=" + actorId.ToString() + " ORDER By Journal.Dato");

            // Rows are ordered by Journal.Dato, so the first row is the earliest 12200 note. Null
            // is returned when there is none.
            if (ds.Tables[0].Rows.Count <= 0)
                return null;

            return ds.Tables[0].Rows[0];
        }
        #endregion

        /// <summary>
        /// Calculate the added amount of earned fees for a Patient from a given date to today
        /// </summary>
        /// <param name="patID">Select patient ID</param>
        /// <param name="date">Select a from date</param>
        /// <returns>Return earned fees since a given date</returns>
        public double CalculateEarnedFees(int patID, DateTime date)
        {
            string query = @"SELECT Hon FROM Journal WHERE PID = @PID AND Dato >= @Dato AND Hon <> 0 AND Status <> 'P' " +
                "AND Kode NOT IN (32000,32001, 32003, 32004, 32005, 32010, 25200, 7501, 7500, 2000, 2100, 2200, 2300, 2400, 2500, 3000, 3200, 3100, 2600, 22000, 22300 )";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", patID));
            parameters.Add(new SqlParameter("Dato", date));

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            double totalAmount = 0;
            
            // Tables[0] is indexed before the null check. A missing table would throw here rather
            // than return 0.
            if (ds.Tables[0] != null)
                totalAmount = CalculateFee(ds.Tables[0]);
            
            return totalAmount;
        }

        private double CalculateFee(DataTable dt)
        {
            if (dt.Rows.Count > 0)
                return dt.AsEnumerable().Sum(x => x.Field<double>("Hon"));

            return 0;
        }
                
        /// <summary>
        /// Updates the patient group settings for the selected STB patient.
        /// </summary>
        /// <param name="actorID">Selected patient</param>
        /// <param name="groupId">The selected Patient Group Id</param>
        public void UpdateSePatientSTBPatientGroup(int actorID, int groupId)
        {
            string query = "UPDATE SePatientActor SET STBPatientGroup_ID = @GroupID WHERE ActorID = @ActorID";

            try
            {
                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("GroupID", groupId));
                parameters.Add(new SqlParameter("ActorID", actorID));

                DatabaseFactory.ExecuteDataSet(query, null, parameters);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        
        /// <summary>
        /// Makes the specified guardian not granted access, to prevent unauthorized access from SKL
        /// If guardianId is null then all guardians are set to not granted access
        /// </summary>
        /// <param name="patientActorId"></param>
        /// <param name="guardianId"></param>
        public void RevokeGuardianAccess(int patientActorId, int? guardianId)
        {
            List<SqlParameter> parameters = new List<SqlParameter> {
                new SqlParameter("patientId", patientActorId),
                new SqlParameter("guardianId", (object)guardianId ?? DBNull.Value)
            };

            DatabaseFactory.ExecuteDataSet(@"
UPDATE lnkPatientGuardian SET GuardianAccess = 0, HasBeenSet = 1
WHERE Patient_ID = @patientId AND (@guardianId IS NULL OR Guardian_ID = @guardianId)", null, parameters);
        }

        // Will only remove ones that we know that should not be there anymore.
        public void RemoveOneGuardian(int guardianActorId)
        {
            // Patient references to the guardian are cleared first, then the guardian's dependent
            // rows are deleted, and MainActor is deleted last, so each delete runs after the rows
            // pointing to it are gone.
            string query = @"
            UPDATE PatientActor SET EconomicResp_ID = NULL WHERE EconomicResp_ID = @GuardianActorId;
            UPDATE PatientActor SET ShowPhone_ID = NULL WHERE ShowPhone_ID = @GuardianActorId;
            DELETE FROM [Address] WHERE Actor_ID = @GuardianActorId;
            DELETE FROM lnkPatientGuardian WHERE Guardian_ID = @GuardianActorId;
            DELETE FROM GuardianActor WHERE ActorID = @GuardianActorId;
            DELETE FROM MainActor WHERE ActorID = @GuardianActorId;
            ";

            List<SqlParameter> parameters = new List<SqlParameter> {
                new SqlParameter("@GuardianActorId", guardianActorId)
            };

            DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Gets Stored prefix for the patient
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public string GetPatientXRayDataPrefix(int PID)
        {
            string query = "SELECT Prefix FROM PatientXRayData WHERE PatientID = @ActorID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ActorID", PID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            if (ds.Tables[0].Rows.Count <= 0)
                return "";

            // A missing row and a null prefix both give an empty string, so callers cannot tell
            // them apart.
            if (ds.Tables[0].Rows[0].IsNull("Prefix"))
                return "";

            return (string)ds.Tables[0].Rows[0][0];
        }

        /// <summary>
        /// Stores the new prefix for the patient
        /// </summary>
        /// <param name="PID"></param>
        /// <param name="prefix"></param>
        public void SavePatientXRayDataPrefix(int PID, string prefix)
        {
            // Update if a row exists, otherwise insert, so each patient keeps at most one
            // PatientXRayData row.
            string query = @"
IF EXISTS (SELECT * FROM PatientXRayData WHERE PatientID = @ActorID)
BEGIN
    UPDATE PatientXRayData SET Prefix = @Prefix WHERE PatientID = @ActorID
END
ELSE
BEGIN
    INSERT INTO PatientXRayData (PatientID, Prefix) VALUES (@ActorID, @Prefix)
END";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ActorID", PID));
            parameters.Add(new SqlParameter("Prefix", prefix));

            DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        public void UpdateNoFreeCardDates(int patientID, bool success)
        {
            DateTime date = DateTime.Now;
            string query = @"
UPDATE Patient SET FreePrescriptionCardDate = @FreePrescriptionCardDate, FreeCardCheckDate = @FreeCardCheckDate
WHERE ActorID = @ActorID ";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("FreePrescriptionCardDate", date),
                new SqlParameter("FreeCardCheckDate", date),
                new SqlParameter("ActorID", patientID)
            };

            // When the check fails, only FreePrescriptionCardDate is cleared. FreeCardCheckDate is
            // always set to now.
            if (!success) // set the no free card database value in Patient to null if free card was verified
                parameters[0].Value = DBNull.Value;

            DatabaseFactory.ExecuteNonQuery(query, parameters: parameters);
        }
    }
}
