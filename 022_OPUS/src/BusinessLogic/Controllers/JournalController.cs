/*
 * Reads and changes patient journal rows and the records linked to them, partly by passing calls
 * to a JournalAccessor and partly by running SQL through DatabaseFactory. Most methods are
 * independent single calls. InsertInsuranceSettlementJournalRow is a multi-step flow inside one
 * transaction: for each settlement it creates a TKassen row, writes two balancing 32001 journal
 * lines through the accessor, and links the original journal row to the new TKassen ID. The
 * private label lookup Test is shared by that flow and GetTreatmentForm to turn a distribution
 * number into display text. Deletion helpers remove a row together with the rows that point to it,
 * sometimes in one SQL batch.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Extensions;

namespace OPUS.BusinessLogic.Controllers
{
    public class JournalController
    {
        /// <summary>
        /// One accessor per controller instance; every delegating method below goes through it, and
        /// InsertInsuranceSettlementJournalRow hands it the open transaction so its inserts join
        /// the same unit of work.
        /// </summary>
        private JournalAccessor _dataAccessor = new JournalAccessor();

        public void UpdateJournalField(string fieldname, string value, string id)
        {
            _dataAccessor.UpdateJournalField(fieldname, value, id);
        }

        public DataSet GetInsuranceSettlementJournalRows(int businessLicenseID, int employeeID)
        {
            return _dataAccessor.GetInsuranceSettlementJournalRows(businessLicenseID, employeeID);
        }

        public DataSet GetTreatmentForm(DataSet ds)
        {
            int rowIndex = 0;
            // Adds three output columns to the first table, so the same DataSet must not be passed
            // in twice: Columns.Add throws DuplicateNameException for a name already present.
            ds.Tables[0].Columns.Add(new DataColumn("TreatmentForm"));
            ds.Tables[0].Columns.Add(new DataColumn("Code"));
            ds.Tables[0].Columns.Add(new DataColumn("Dekningstype"));
            foreach (DataRow drn in ds.Tables[0].Rows)
            {
                // Each row's Fordeling must hold an integer; a null or non-numeric value makes
                // int.Parse throw and stops the whole enrichment.
                int FORDELING = int.Parse(drn["Fordeling"].ToString());
                // One query runs per input row; only the first NoBehForm match by SortKey is used
                // when several rows share the Fordeling value.
                string sql = "SELECT Tekst, Kode FROM NoBehForm WHERE Fordeling=@Fordeling Order by SortKey";
                List<SqlParameter> sqlParmsn = new List<SqlParameter>();
                sqlParmsn = new List<SqlParameter>();
                sqlParmsn.Add(new SqlParameter("Fordeling", FORDELING));
                DataSet fordeltX = DatabaseFactory.ExecuteDataSet(sql, null, sqlParmsn, null);

                if (fordeltX.Tables[0].Rows.Count > 0)
                {
                    drn["TreatmentForm"] = fordeltX.Tables[0].Rows[0]["Tekst"].ToString();
                    drn["Code"] = fordeltX.Tables[0].Rows[0]["Kode"].ToString();
                    // Dekningstype is filled in both branches from the same number, so it is set
                    // even when the lookup finds nothing.
                    drn["Dekningstype"] = Test(FORDELING);
                }
                else
                {
                    // rowIndex moves in step with the foreach, so this reads the row's own Tekst
                    // column; Code stays empty on this path.
                    drn["TreatmentForm"] = ds.Tables[0].Rows[rowIndex]["Tekst"].ToString();
                    drn["Dekningstype"] = Test(FORDELING);
                }
                rowIndex++;
            }
            return ds;
        }

        public void InsertInsuranceSettlementJournalRow(List<InsuranceSettlement> items)
        {
            // Declared outside the loop and starting at 0, so an item whose patient has no earlier
            // 32001 row keeps whatever number the previous item left.
            int DeloppgjorNr = 0;
            OpusGlobalEventArgs oge = new OpusGlobalEventArgs();
            // oge is posted to the GLOBAL queue before its ActiveUserID is read below, and both
            // journal lines take their User_ID from that property.
            MessageBroker.Instance().PostMessage(this, oge, MessageQueues.GLOBAL);
            // Every query and insert below gets this transaction, so a failure for any item rolls
            // back the rows already written for earlier items too.
            SqlTransaction transaction = Facade.Connection.CreateConnection().BeginTransaction();
            try
            {
                foreach (InsuranceSettlement item in items)
                {
                    // Finds the newest TKassen row that this patient's 32001 journal rows at this
                    // business license point to, which gives the base for the next partial
                    // settlement number.
                    string sql = "SELECT Max(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE  Journal.Kode IN (32001) AND Journal.PID = @PID AND RID = @RID";
                    List<SqlParameter> sqlParms = new List<SqlParameter>();
                    sqlParms.Add(new SqlParameter("RID", item.BusinessLicenseID));
                    sqlParms.Add(new SqlParameter("PID", item.PatientID));
                    DataSet ds = DatabaseFactory.ExecuteDataSet(sql, transaction, sqlParms, null);

                    // MAX over no matching rows still returns one row holding NULL, and
                    // DBNull.ToString() gives "", so this test means no earlier settlement was
                    // found.
                    if (ds.Tables[0].Rows[0][0].ToString() != "")
                    {
                        int TKASSENID = int.Parse(ds.Tables[0].Rows[0][0].ToString());
                        List<SqlParameter> tkassenParms = new List<SqlParameter>() { new SqlParameter("ID", TKASSENID) };
                        DeloppgjorNr = (int)DatabaseFactory.ExecuteDataSet("SELECT DelOppgjorNr, BehForm From TKassen Where ID=@ID", transaction, tkassenParms, null).Tables[0].Rows[0]["DelOppgjorNr"];
                        // Example: if the newest linked TKassen row has DelOppgjorNr 2, the new
                        // TKassen row and both journal texts use 3.
                        DeloppgjorNr++;
                    }
                    string sql2 = @"INSERT INTO TKassen " +
                        "(RegningType, Direkteoppgjor, DeloppgjorNr, NyPasient, BID, PID, CID, RegningGuid, BehForm)" +
                        " VALUES " +
                        "(@RegningType, @Direkteoppgjor, @DeloppgjorNr, @NyPasient, @BID, @PID, @CID, @RegningGuid, @BehForm)" +
                        "SELECT @@Identity;";

                    sqlParms = new List<SqlParameter>();
                    // item.Distribution is written both as RegningType and as BehForm.
                    sqlParms.Add(new SqlParameter("RegningType", item.Distribution));
                    sqlParms.Add(new SqlParameter("Direkteoppgjor", 1));
                    sqlParms.Add(new SqlParameter("DeloppgjorNr", DeloppgjorNr));
                    sqlParms.Add(new SqlParameter("NyPasient", false));
                    sqlParms.Add(new SqlParameter("BID", item.EmployeeLicenseID));
                    sqlParms.Add(new SqlParameter("PID", item.PatientID));
                    sqlParms.Add(new SqlParameter("CID", item.BusinessLicenseID));
                    sqlParms.Add(new SqlParameter("RegningGuid", Guid.NewGuid()));
                    sqlParms.Add(new SqlParameter("BehForm", item.Distribution));
                    ds = DatabaseFactory.ExecuteDataSet(sql2, transaction, sqlParms, null);
                    
                    int tkassenID = int.Parse(ds.Tables[0].Rows[0][0].ToString());

                    InsuranceSettlement newLine = new InsuranceSettlement();
                    newLine.TreatmentForm = string.Format("Direkte oppgjør {0}, ID {1}, kr {2}", DeloppgjorNr, tkassenID, item.RefundAmount);
                    // The first line carries the refund negated, e.g. RefundAmount 500 gives
                    // Amount -500, and is marked Fakturert = true.
                    newLine.Amount = -1 * item.RefundAmount;
                    newLine.RefundAmount = -1 * item.RefundAmount;
                    newLine.SettlementDate = DateTime.Now.ToSQLDate();
                    newLine.TVRID = tkassenID;
                    newLine.Code = 32001;
                    newLine.BusinessLicenseID = item.BusinessLicenseID;
                    newLine.EmployeeLicenseID = item.EmployeeLicenseID;
                    newLine.User_ID = oge.ActiveUserID;
                    newLine.Charge = item.Charge;
                    newLine.Deductible = item.Deductible;
                    newLine.Distribution = item.Distribution;
                    newLine.Status = item.Status;
                    newLine.Fakturert = true;
                    newLine.InsuranceSystem = item.InsuranceSystem;
                    newLine.PatientID = item.PatientID;

                    _dataAccessor.InsertInsuranceSettlementJournalRow(newLine, transaction);

                    // Points the item's original journal row at the new TKassen row; later calls
                    // then find this row through the MAX query above when working out the next
                    // number.
                    string sql6 = "UPDATE Journal SET TVRID = @TVRID WHERE ID = @ID";
                    sqlParms = new List<SqlParameter>();
                    sqlParms.Add(new SqlParameter("TVRID", tkassenID));
                    sqlParms.Add(new SqlParameter("ID", item.Journal_ID));
                    DatabaseFactory.ExecuteNonQuery(sql6, transaction, sqlParms, null);

                    // Looks up the actor whose CustomerNo is -32000; the second journal line is
                    // booked against that actor instead of the patient.
                    int actorID = (int)DatabaseFactory.ExecuteDataSet("Select ActorID from CustomerActor where CustomerNo = -32000; SELECT @@Identity", transaction, null, null).Tables[0].Rows[0]["ActorID"];

                    InsuranceSettlement newLine2 = new InsuranceSettlement();
                    newLine2.BusinessLicenseID = item.BusinessLicenseID;
                    newLine2.EmployeeLicenseID = item.EmployeeLicenseID;
                    newLine2.User_ID = oge.ActiveUserID;
                    newLine2.Code = 32001;
                    newLine2.TVRID = tkassenID;
                    newLine2.SettlementDate = DateTime.Now.ToSQLDate();
                    // The counter line carries the positive amount, e.g. +500 against -500 above,
                    // so the pair balances, and it is left with Fakturert = false.
                    newLine2.Amount = item.RefundAmount;
                    newLine2.Charge = item.Charge;
                    newLine2.Deductible = item.Deductible;
                    newLine2.Status = item.Status;
                    newLine2.Fakturert = false;
                    newLine2.Distribution = item.Distribution;
                    newLine2.InsuranceSystem = item.InsuranceSystem;
                    newLine2.PatientID = actorID;

                    List<SqlParameter> patientParms = new List<SqlParameter>() { new SqlParameter("ActorID", item.PatientID) };
                    // Fetches the real patient's name and customer number only for the text of the
                    // counter line, since that line's PatientID holds the other actor.
                    DataSet ds2 = DatabaseFactory.ExecuteDataSet("select MainActor.FirstName, MainActor.LastName, CustomerActor.CustomerNo As CustomerNo FROM MainActor inner join CustomerActor ON  MainActor.ActorID = CustomerActor.ActorID WHERE MainActor.ActorID = @ActorID", transaction, patientParms, null);

                    // Built as "CustomerNo LastName, FirstName"; Rows[0] throws if the patient has
                    // no MainActor/CustomerActor pair, which rolls back the whole batch.
                    string PnavnKnr = ds2.Tables[0].Rows[0]["CustomerNo"].ToString() + " ";
                    PnavnKnr += ds2.Tables[0].Rows[0]["LastName"].ToString() + ", ";
                    PnavnKnr += ds2.Tables[0].Rows[0]["FirstName"].ToString();


                    // Distribution must parse as an integer here; a non-numeric value throws and
                    // triggers the rollback below.
                    newLine2.TreatmentForm = string.Format("Deloppgjør {0} - {1}, ID {2} - fra {3}, kr {4}", DeloppgjorNr, Test(int.Parse(item.Distribution)), tkassenID, PnavnKnr, item.RefundAmount);
                    _dataAccessor.InsertInsuranceSettlementJournalRow(newLine2, transaction);
                }
                transaction.Commit();
            }
            catch (Exception ex)
            {
                // Rollback undoes every TKassen row, journal line and TVRID update written so far
                // in this call, then the exception is passed on.
                transaction.Rollback();
                throw ex;
            }
        }

        /// <summary>
        /// Maps a distribution number to a fixed Norwegian label; 0 and any number without its own
        /// case both return "Ingen", e.g. 1, 2 and 6 all do.
        /// </summary>
        private string Test(int i)
        {
            switch (i)
            {
                case 0:
                    return "Ingen";
                case 3:
                    return "Sjelden medisinsk tilstand";
                case 4:
                    return "Yrkesskade";
                case 5:
                    return "Krigspensjon";
                case 7:
                    return "Bittanomalier";
                case 9:
                    return "Perio - Rehab. ved tanntap";
                case 11:
                    return "Perio - Systematisk beh.";
                case 12:
                    return "Sykdommer og anomalier i munn og kjeve";
                case 14:
                    return "Infeksjonsforebyggende behandling";
                case 15:
                    return "Svulster i munnhulen, m.m";
                case 16:
                    return "Tannutviklingsforstyrrelser";
                case 17:
                    return "Leppe-kjeve-ganespalte";
                case 18:
                    return "Bittanomalier - Forundersøkelse";
                case 19:
                    return "Attrisjon/erosjon";
                case 20:
                    return "Hyposalivasjon";
                case 21:
                    return "Allergiske reaksjoner mot tannrestaureringsmateriale";
                case 22:
                    return "Tannskade - Omfattende tannskade ved ulykke";
                case 23:
                    return "Tannskade - Traumatiske tannskader ved fallskader";
                case 24:
                    return "Manglende evne til egenomsorg ved varig sykdom";
                case 25:
                    return "Tannlegeerklæring ved yrkesskade";
                case 26:
                    return "Røntgen rekvirert av lege";
                case 27:
                    return "Kjeveort. TUF";
                default:
                    return "Ingen";
            }
        }

        /// <summary>
        /// Delete a journal-row and all journal-related information:
        /// - lnkDentalRecordFileItem
        /// </summary>
        /// <param name="recordID"></param>
        public void DeleteJournalRow(int recordID)
        {
            // The connection is opened here and always closed in the finally block, whether or not
            // the delete succeeds.
            SqlConnection conn = Facade.Connection.CreateConnection();
            // Create transaction object:
            SqlTransaction transaction = null;
            try
            {
                transaction = conn.BeginTransaction();

                // sql, transaction, parameterList:
                List<SqlParameter> parameters = new List<SqlParameter>() { new SqlParameter("@Id", recordID) };
                // Both deletes run in one batch under the transaction, with the link rows removed
                // before the journal row, so the row and its file links are removed together or
                // not at all.
                DatabaseFactory.ExecuteNonQuery("DELETE FROM lnkDentalRecordFileItem WHERE Journal_ID = @Id; DELETE FROM Journal WHERE ID=@Id", transaction, parameters);
                // Commit transaction:
                transaction.Commit();
            }
            catch (Exception)
            {
                // Rollback transaction (if transaction != null):
                if (transaction != null) transaction.Rollback();
                // A bare throw keeps the original stack trace after the rollback.
                throw;
            }
            finally
            {
                // Cleanup (if transaction != null):
                if (transaction != null) transaction.Dispose();
                conn.Close();
            }
        }

        public DataSet GetDisregardSubscriptionRows(List<int> recordID)
        {
            try
            {
                return _dataAccessor.GetDisregardSubscriptionRows(recordID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Henter informasjon om en enkelt journalrad i journalen. Kun verdier som er nødvendig for å vise status i journalen
        /// </summary>
        /// <param name="id"></param>
        public DataRow GtalsaNixRow(int id)
        {
            // Passes through to the accessor, which returns one DataRow for the given journal ID.
            return _dataAccessor.GtalsaNixRow(id);
        }

        /// <summary>
        /// Sjekker om en journalRad er markert som StryketRad
        /// </summary>
        /// <param name="id"></param>
        /// <returns>true hvis det er en markert rad</returns>
        public bool IsRollbackRow(int id)
        {
            return _dataAccessor.IsRollbackRow(id);
        }

        /// <summary>
        /// Inserts Journal Comments for commented/rolled back journal rows
        /// </summary>
        /// <param name="jtc"></param>
        /// <param name="rid"></param>
        /// <param name="bid"></param>
        /// <param name="user_id"></param>
        public void InsertJournalTextComment(JournalTextComment jtc, int rid, int bid, int user_id)
        {
            _dataAccessor.InsertJournalTextComment(jtc, rid, bid, user_id);
        }

        /// <summary>
        /// Inserts a new Journal row with no SubscriptionID in the Journal table
        /// </summary>
        /// <param name="text"></param>
        /// <param name="rid"></param>
        /// <param name="bid"></param>
        /// <param name="pid"></param>
        /// <param name="userId"></param>
        /// <returns>ID</returns>
        public int InsertJournalTextRow(string text, int rid, int bid, int pid, int userId)
        {
            return _dataAccessor.InsertJournalTextRow(text, rid, bid, pid, userId);
        }

        /// <summary>
        /// Passes through to the accessor, which returns the ID of the new row for the given
        /// subscription ID.
        /// </summary>
        public int InsertJournalSubscriptionRow(int rid, int bid, int pid, int userId, string journalText, int subscriptionId)
        {
            return _dataAccessor.InsertJournalSubscriptionRow(rid, bid, pid, userId, journalText, subscriptionId);
        }

        /// <summary>
        /// transaction is optional; with the default null the insert runs on its own rather than
        /// inside a caller's unit of work.
        /// </summary>
        public void InsertInvoiceJournalLine(int invoiceId, string journalText, int bid, int rid, int userId, SqlTransaction transaction = null)
        {
            // INSERT ... SELECT TOP 1 copies PID from any existing journal row with the same
            // FaktID; if no row has that FaktID, nothing is inserted and no error is raised.
            var sqlInsertInvoiceJournalLine = @"
INSERT INTO Journal (Tekst, BID, RID, Dato, Kode, Hon, Status, PID, FaktID, Fakturert, User_ID)
SELECT TOP 1 @Tekst, @BID, @RID, GETDATE(), @Kode, 0, 'U', PID, @FaktID, 1, @UserId
FROM Journal WHERE FaktID = @FaktID
";
            var parms = new List<SqlParameter>()
            {
                new SqlParameter("@Tekst", journalText),
                new SqlParameter("@BID", bid),
                new SqlParameter("@RID", rid),
                new SqlParameter("@Kode", 24100),
                new SqlParameter("@FaktID", invoiceId),
                new SqlParameter("@UserId", userId)
            };

            DatabaseFactory.ExecuteNonQuery(sqlInsertInvoiceJournalLine, transaction, parms);
        }

        /// <summary>
        /// Edit Journal text for row
        /// </summary>
        /// <param name="journalID"></param>
        /// <param name="text"></param>
        public void UpdateJournalText(int journalID, string text)
        {
            var sqlInsertInvoiceJournalLine = "UPDATE Journal SET Tekst = @Text WHERE ID = @JournalID";

            var parms = new List<SqlParameter>()
            {
                new SqlParameter("@Text", text),
                new SqlParameter("@JournalID", journalID)
            };

            // The null transaction runs the update on its own; no check is made that a row with
            // this ID exists.
            DatabaseFactory.ExecuteNonQuery(sqlInsertInvoiceJournalLine, null, parms);
        }

        /// <summary>
        /// Retreives Comments from the JournalTextComment table
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        public DataSet GtalsaNixTextCommentByID(int Id)
        {
            return _dataAccessor.GtalsaNixTextCommentByID(Id);
        }
        /// <summary>
        /// Retreives rolled back comments from the JournalTextComment table
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        public DataSet GetRolledBackJournalTextCommentByID(int Id)
        {
            return _dataAccessor.GetRolledBackJournalTextCommentByID(Id);
        }

        /// <summary>
        /// Return Journal text from the JrRestored table
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        public DataSet GtalsaNixTextRestoredByID(int Id)
        {
            return _dataAccessor.GtalsaNixTextRestoredByID(Id);
        }

        /// <summary>
        /// Undo a rolledback (restoring tx) journal code row
        /// </summary>
        /// <param name="lngKode"></param>
        /// <param name="strOrgText"></param>
        /// <param name="lngOrgID"></param>
        public void UpdateJournalRestoredRow(int lngKode, string strOrgText, int lngOrgID)
        {
            _dataAccessor.UpdateJournalRestoredRow(lngKode, strOrgText, lngOrgID);
        }

        public void DeleteJrRestoredRow(int jrID)
        {
            // Removes a single JrRestored entry by its own key, not by journal ID.
            var sql = "DELETE FROM JrRestored WHERE JrRestoredID = @jrID";
            var sqlParms = new List<SqlParameter>() { new SqlParameter("jrID", jrID) };
            DatabaseFactory.ExecuteNonQuery(sql, null, sqlParms);
        }

        public void DeleteInvoiceAfterReverseInvoice(int journalId, int invoiceId)
        {
            // Deletes the journal row and the Betaling row in one batch with no transaction, so
            // the two IDs are not checked against each other.
            var sql = "DELETE FROM Journal WHERE ID = @JournalId; " +
                      " DELETE FROM Betaling WHERE ID = @InvoiceId ";
            var sqlParms = new List<SqlParameter>()
            {
                new SqlParameter("JournalId", journalId),
                new SqlParameter("InvoiceId", invoiceId)
            };

            DatabaseFactory.ExecuteNonQuery(sql, null, sqlParms);
        }


        public void DeleteDentalContract(int subscriptionId)
        {

            var sql = new StringBuilder();
            sql.AppendLine("DECLARE @SeDentalCareContractID INT = 0;");
            // The whole block runs only when the subscription row exists; for an unknown ID
            // nothing is changed.
            sql.AppendLine("IF (SELECT COUNT(*) FROM Abonnement WHERE AbID = @AID) > 0");
            sql.AppendLine("BEGIN");
            // The contract ID has to be read before the Abonnement row is deleted on the next
            // line, since the delete removes where it is stored; a NULL Contract_ID becomes 0.
            sql.AppendLine("    SET @SeDentalCareContractID = ISNULL((SELECT Contract_ID FROM Abonnement WHERE AbID = @AID), 0);");
            sql.AppendLine("    DELETE FROM Abonnement WHERE AbID = @AID;");
            // Patients on the subscription are detached and set to PatientClass 1 rather than
            // deleted.
            sql.AppendLine("    UPDATE SePatientActor SET SubscriptionID = NULL, PatientClass = 1 WHERE SubscriptionID = @AID;");
            // Only journal rows with these codes are removed: all 22900 rows, 24300 rows with
            // CodeX 1, and 32005 rows not yet invoiced; other rows tied to the subscription stay.
            sql.AppendLine("    DELETE FROM Journal WHERE AID = @AID AND Kode = 22900;");
            sql.AppendLine("    DELETE FROM Journal WHERE AID = @AID AND Kode = 24300 AND CodeX = 1;");
            sql.AppendLine("    DELETE FROM Journal WHERE AID = @AID AND Kode = 32005 AND Fakturert = 0;");
            
            // Delete dental care contract and related data if any exists
            sql.AppendLine("    DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID = @SeDentalCareContractID;");
            // Child diagnosis and message rows go before the contract row itself.
            sql.AppendLine("    DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContract_ID = @SeDentalCareContractID;");
            sql.AppendLine("    DELETE FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID;");

            sql.AppendLine("END;");


            var sqlParms = new List<SqlParameter>() 
            {
                new SqlParameter("@AID ", subscriptionId)
            };

            // The batch is built as one string and sent in a single call, without a transaction.
            DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, sqlParms);
        }

        /// <summary>
        /// Checks if a patient has thanked no to immaterial oral care
        /// </summary>
        /// <param name="p"></param>
        /// <returns></returns>
        public bool HasPatientThankedNoToOfferedCare(int p)
        {
            try
            {
                List<SqlParameter> parms = new List<SqlParameter>() { new SqlParameter("PID", p) };
                // Only the most recent row by Dato among codes 5000 and 5001 counts, e.g. a 5001
                // followed later by a 5000 gives false.
                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT Top(1) Kode FROM Journal WHERE Kode IN (5001, 5000) AND PID = @PID ORDER BY Dato DESC", null, parms, null);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    // Kode is compared as text after ToString(), so the result is true only when
                    // the newest of the two codes is 5001.
                    if (ds.Tables[0].Rows[0]["Kode"].ToString() == "5001") return true;
                }
                // No matching journal rows also gives false.
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Retreives the Status value for a specific journal entry, indexed by ID
        /// </summary>
        /// <param name="recordId"></param>
        /// <returns></returns>
        public string GetStatusFromJournalRow(int recordId)
        {
            // Passes through to the accessor, which reads the Status field of one journal row.
            return _dataAccessor.GetStatusFromJournalRow(recordId);
        }

        /// <summary>
        /// Udates tehe tekst, SignDato, Kode, and SBID field between the student and teacher row and vice versa.
        /// Happens before the student row is deleted, and the new teacher row signed.
        /// </summary>
        /// <param name="teacherRecordId">ID of the newest teacher record</param>
        /// <param name="studentRecordId">ID of the newest student record</param>
        public void UpdateTeacherAndStudentJournalRowOnSend(int teacherRecordId, int studentRecordId)
        {
            try
            {
                // Student row: takes the teacher row's Tekst, Kode and BID (as SBID), and its
                // SignDato becomes its own TeacherApprovedDate.
                string sql = "UPDATE Journal SET Tekst = (SELECT Tekst FROM Journal Where ID = @TeacherId), Kode = (SELECT Kode FROM Journal Where ID = @TeacherId), SignDato = (SELECT TeacherApprovedDate FROM Journal Where ID = @StudentId), SBID = (SELECT BID FROM Journal Where ID = @TeacherId) WHERE ID = @StudentId";
                // Teacher row: SignDato and TeacherApprovedDate both come from the student row's
                // TeacherApprovedDate, which the first statement leaves unchanged, so both rows
                // end up with the same sign date.
                sql += Environment.NewLine + "UPDATE Journal SET SignDato = (SELECT TeacherApprovedDate FROM Journal Where ID = @StudentId), TeacherApprovedDate = (SELECT TeacherApprovedDate FROM Journal Where ID = @StudentId), SBID = (SELECT BID FROM Journal Where ID = @TeacherId) WHERE ID = @TeacherId";
                List<SqlParameter> parms = new List<SqlParameter>();
                parms.Add(new SqlParameter("TeacherId", teacherRecordId));
                parms.Add(new SqlParameter("StudentId", studentRecordId));
                // Runs the two UPDATE statements through ExecuteDataSet in one batch, with no
                // transaction, and ignores the returned DataSet.
                DatabaseFactory.ExecuteDataSet(sql, null, parms, null);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Retreives the ICD10 diagnosisi code for Code-triplet (code, codeX and CodeY)
        /// </summary>
        /// <param name="code"></param>
        /// <param name="codeX"></param>
        /// <param name="codeY"></param>
        /// <returns></returns>
        public string GetICD10CodeForDiagnosis(int code, int codeX, int codeY)
        {
            // Starts as "" so that no match, several matches or any error all return an empty
            // string.
            string icd10Code = "";
            try
            {
                List<SqlParameter> parms = new List<SqlParameter>();
                parms.Add(new SqlParameter("Code", code));
                parms.Add(new SqlParameter("CodeX", codeX));
                parms.Add(new SqlParameter("CodeY", codeY));

                string sql = "SELECT ICD10Code FROM ICD10Diagnosis WHERE Code = @Code AND CodeX = @CodeX AND CodeY = @CodeY";
                DataSet ds = DatabaseFactory.ExecuteDataSet(sql, null, parms, null);

                // A code triplet counts as resolved only when exactly one ICD10Diagnosis row
                // matches; two or more matches return "".
                if (ds.Tables[0].Rows.Count == 1)
                {
                    icd10Code = ds.Tables[0].Rows[0]["ICD10Code"].ToString();
                }
            }
            catch
            {
            }

            return icd10Code;
        }
    }
}
