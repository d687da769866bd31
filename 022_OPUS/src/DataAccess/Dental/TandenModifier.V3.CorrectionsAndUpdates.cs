/*
 * Writes Swedish dental-care claim, contract and patient data to SQL Server through the inherited
 * OPUSModifier save machinery. Most methods follow one pattern: they fill the class-level
 * InsertString, UpdateString, DeleteString, SourceTable, CmdType and parameter arrays, then call a
 * SaveData overload that runs that text or pushes a DataSet's row changes. Every such method
 * overwrites those members, so two saves on one instance must run one after another, never
 * interleaved. Methods that take a connection and transaction by reference enlist in the caller's
 * transaction, while UpdateSeClaimMessageCorrection_V3 builds and runs its own SqlCommand through
 * ExecuteNonQuery.
 */
using System;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;

using OPUS.DataAccess.General;
using OPUS.Main;
using log4net;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUSModifier
    {
        #region SE FK Response Message

        /// <summary>
        /// Marks a batch of FK response messages as handled and copies their latest received time
        /// onto the matching claim file items, all in one update text. An empty list returns false
        /// before any SQL is built; a null list throws on Count. Otherwise it returns true whatever
        /// the number of affected rows.
        /// </summary>
        public virtual bool SaveHandledFKResponseMessages_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            // Returning early also keeps the IN list below from being empty, which SQL Server
            // would reject as a syntax error.
            if (requestID.Count == 0)
            { return false; }

            StringBuilder message = new StringBuilder();
            // Builds a quoted comma list; for GUIDs A and B the result is 'A','B', since
            // Guid.ToString gives the plain hyphenated form.
            message.Append("'" + requestID[0].ToString() + "'");
            for (int mId = 1; mId < requestID.Count; mId++)
            {
                message.Append(",'" + requestID[mId].ToString() + "'");
            }

            string updateTVR = "";

            // The correlated subquery gives each file item the MAX receivedtime of the response
            // rows whose GUID equals that item's RequestID; an item with no matching response gets
            // NULL, because MAX over no rows is NULL.
            updateTVR = "UPDATE SeClaimMessageFileItems\nSET ResponseDate = ( SELECT MAX( receivedtime )\n                     FROM SeFKResponseMessage\n                     WHERE SeFKResponseMessageGUID = RequestID )\nWHERE RequestID IN( " + message + " );";

            // Insert and delete text are cleared so nothing left by an earlier method on this
            // instance reaches SaveData.
            InsertString = "";
            UpdateString = "UPDATE SeFKResponseMessage SET Handled = 1 WHERE SeFKResponseMessageGUID in(" + message.ToString() + ");";
            // Both statements travel in UpdateString as one text, the Handled flag first and the
            // ResponseDate update second.
            UpdateString += updateTVR;
            DeleteString = "";
            SourceTable = "SeFKResponseMessage";
            CmdType = CommandType.Text;

            SaveData(ref sqlConn, ref sqlTransaction);
            return true;
        }

        #endregion SE FK Response Message

        #region SE Contract Presigned Message

        /// <summary>
        /// Sets Treated = 1 on a batch of contract messages. Like the FK variant, an empty list
        /// returns false and any other list returns true after SaveData, whether or not rows
        /// matched.
        /// </summary>
        public virtual bool UpdateSeContractMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idList)
        {
            if (idList.Count == 0)
            { return false; }

            StringBuilder message = new StringBuilder();
            // Integer ids need no quotes; a list of 3, 7 and 9 becomes 3, 7, 9 inside the IN
            // clause.
            message.Append(idList[0].ToString());
            for (int mId = 1; mId < idList.Count; mId++)
            {
                message.Append(", " + idList[mId].ToString());
            }

            InsertString = "";
            UpdateString = "UPDATE SeDentalCareContractMessage SET Treated = 1 WHERE SeDentalCareContractMessageID in(" + message.ToString() + ")";
            DeleteString = "";
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;

            SaveData(ref sqlConn, ref sqlTransaction);
            return true;
        }

        #endregion SE Contract Presigned Message

        #region SE Submitted Claim

        /// <summary>
        /// Writes the correction fields of one SeClaimMessage row with a parameterised command and
        /// returns true only when at least one row changed, so an unknown SeClaimMessageID gives
        /// false. It bypasses the shared Insert/Update strings entirely.
        /// </summary>
        public bool UpdateSeClaimMessageCorrection_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int SeClaimMessageID, bool CorrectionAuto, decimal CorrectionAmount, int CorrectionPATDR_ID, int CorrectionFKDR_ID, short correctionType, bool setTreated)
        {
            SqlCommand cmd = new SqlCommand();
            string updateCmd = "";
            string setTre = "";
            // The command is tied to the caller's connection and transaction only when both are
            // supplied; with either one null neither is set here.
            if (sqlTrans != null && sqlConn != null)
            {
                cmd.Transaction = sqlTrans;
                cmd.Connection = sqlConn;
            }
            // When setTreated is true the SET list gains Treated=1, giving "...
            // correctionType=@correctionType , Treated=1  WHERE ..."; otherwise Treated is left as
            // stored.
            if (setTreated)
                setTre = ", Treated=1 ";
            // SqlParameter(name, value) infers the SQL type from the .NET value, so the bool
            // becomes Bit, the decimal Decimal and the short correctionType SmallInt.
            cmd.Parameters.Add(new SqlParameter("@SeClaimMessageID", SeClaimMessageID));
            cmd.Parameters.Add(new SqlParameter("@CorrectionAuto", CorrectionAuto));
            cmd.Parameters.Add(new SqlParameter("@CorrectionAmount", CorrectionAmount));
            cmd.Parameters.Add(new SqlParameter("@CorrectionPATDR_ID", CorrectionPATDR_ID));
            cmd.Parameters.Add(new SqlParameter("@CorrectionFKDR_ID", CorrectionFKDR_ID));
            cmd.Parameters.Add(new SqlParameter("@correctionType", correctionType));
            updateCmd = "UPDATE SeClaimMessage SET CorrectionAuto=@CorrectionAuto, CorrectionAmount=@CorrectionAmount, CorrectionPATDR_ID=@CorrectionPATDR_ID, CorrectionFKDR_ID=@CorrectionFKDR_ID, correctionType=@correctionType " + setTre + " WHERE SeClaimMessageID=@SeClaimMessageID ";
            cmd.CommandText = updateCmd;

            if (ExecuteNonQuery(ref cmd) > 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Stamps SubmitDate with the database server's GetDate() on the message row that matches
        /// both the contract id and the message id. It uses the SaveData overload that takes only a
        /// connection, so no caller transaction is involved, and it always returns true.
        /// </summary>
        public virtual bool SaveSubmittedDentalCareContract_V3(string SeDentalcareContractID, string SeDentalCareContractMessageID, ref SqlConnection sqlCon)
        {
            // The ids arrive as strings and are bound as string parameters, leaving conversion to
            // the INT columns to SQL Server.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@SeDentalCareContractID", SeDentalcareContractID);
            updateParams[1] = new SqlParameter("@SeDentalCareContractMessageID", SeDentalCareContractMessageID);

            InsertString = "";
            UpdateString = "UPDATE SeDentalCareContractMessage SET SubmitDate = GetDate() WHERE SeDentalCareContract_ID = @SeDentalCareContractID AND SeDentalCareContractMessageID = @SeDentalCareContractMessageID";
            DeleteString = "";
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;

            SaveData(ref sqlCon);
            return true;
        }

        /// <summary>
        /// Sets the claim amount result for a request and rewrites the two code-32001 journal lines
        /// of that claim, but only when none of the claim's journal lines is linked to a Betaling
        /// row. For amount 500 the patient's line gets Hon = -500 and the line whose PID is the
        /// actor of customer number -32000 gets Hon = 500. Nothing is returned, so callers cannot
        /// tell whether the update ran or was skipped.
        /// </summary>
        public virtual void CorrectClaimAmountResult_V3(ref SqlConnection sqlCon, ref SqlTransaction sqlTrans, Guid requestID, int patientActorID, decimal amount)
        {
            // The claim message id is looked up by request id, with the GUID embedded in the text
            // as a quoted literal.
            object seClaimMessageId = ExecuteSQLScalar("SELECT SeClaimMessageID FROM SeClaimMessage WHERE RequestID = '" + requestID.ToString() + "'");
            object result = null;
            updateParams = new SqlParameter[3];

            // The scalar result is null when the query returns no row, so a request id with no
            // SeClaimMessage row skips the update.
            if (seClaimMessageId != null && seClaimMessageId.GetType() == typeof(int))
            {
                // The type check above makes this unboxing succeed; an id that comes back as any
                // type other than int skips the whole update.
                int claimMessageId = (int)seClaimMessageId;
                updateParams[0] = new SqlParameter("@SeClaimMessageID", claimMessageId);
                updateParams[1] = new SqlParameter("@Amount", amount);
                updateParams[2] = new SqlParameter("@PID", patientActorID);

                // The LEFT OUTER JOIN combined with "Betaling.ID is not null" keeps only journal
                // rows of this claim that have a matching Betaling row, so the count is the number
                // of such linked lines.
                result = ExecuteSQLScalar("SELECT COUNT(*) FROM Journal LEFT OUTER JOIN Betaling ON Journal.FaktID = Betaling.ID WHERE  Journal.TVRID = " + claimMessageId.ToString() + " AND Betaling.ID is not null ");
                // COUNT(*) returns an int, so the update runs exactly when the count is 0.
                if (result.GetType() == typeof(int) && (int)result < 1)
                {
                    InsertString = "";
                    // The three statements run in this order as one text: first the claim row,
                    // then the patient's journal line with the negated amount, then the other
                    // journal line with the positive amount.
                    UpdateString = "UPDATE SeClaimMessage SET OpusClaimAmountResult = @Amount WHERE SeClaimMessageID = @SeClaimMessageID \n";
                    UpdateString += "UPDATE Journal SET Journal.Hon = (@Amount * -1) WHERE TVRID = @SeClaimMessageID AND Kode = 32001 AND PID = @PID \n";
                    // TOP 1 limits the subquery to one actor even if several CustomerActor rows
                    // share that customer number.
                    UpdateString += "UPDATE Journal SET Journal.Hon = @Amount WHERE TVRID = @SeClaimMessageID AND Kode = 32001 AND PID = (SELECT TOP 1 ActorID FROM CustomerActor WHERE CustomerNo = -32000) ";
                    DeleteString = "";
                    CmdType = CommandType.Text;

                    SaveData(ref sqlCon, ref sqlTrans);
                }
            }
        }

        #endregion SE Submitted Claim

        #region SE Fk Patient
        /// <summary>
        /// Saves SeFKPatientActor rows from the DataSet through the InsertSeFKPatient and
        /// UpdateSeFKPatient stored procedures and returns the same DataSet. DeleteString is empty,
        /// so this method sets no delete command.
        /// </summary>
        public virtual DataSet UpdateSeFkPatientActor(DataSet updatedDataSet)
        {
            // Each parameter uses the (name, type, size, sourceColumn) constructor, so its value
            // is taken per row from the DataSet column named in the last argument; the insert and
            // update sets list the same 23 columns.
            insertParams = new SqlParameter[23];
            insertParams[0] = new SqlParameter("@PatientActorID", SqlDbType.Int, 4, "PatientActorID");
            insertParams[1] = new SqlParameter("@LastCheckedDate", SqlDbType.DateTime, 8, "LastCheckedDate");
            insertParams[2] = new SqlParameter("@EligibilityStatus", SqlDbType.Bit, 1, "EligibilityStatus");
            insertParams[3] = new SqlParameter("@HighCostAmount", SqlDbType.Decimal, 9, "HighCostAmount");
            insertParams[4] = new SqlParameter("@HighCostStartDate", SqlDbType.SmallDateTime, 4, "HighCostStartDate");
            insertParams[5] = new SqlParameter("@HighCostEndDate", SqlDbType.SmallDateTime, 4, "HighCostEndDate");
            insertParams[6] = new SqlParameter("@LastTreatmentDate", SqlDbType.DateTime, 8, "LastTreatmentDate");
            insertParams[7] = new SqlParameter("@Amount1", SqlDbType.Decimal, 9, "Amount1");
            insertParams[8] = new SqlParameter("@StartDate1", SqlDbType.SmallDateTime, 4, "StartDate1");
            insertParams[9] = new SqlParameter("@EndDate1", SqlDbType.SmallDateTime, 4, "EndDate1");
            insertParams[10] = new SqlParameter("@Used1", SqlDbType.Bit, 1, "Used1");
            insertParams[11] = new SqlParameter("@Amount2", SqlDbType.Decimal, 9, "Amount2");
            insertParams[12] = new SqlParameter("@StartDate2", SqlDbType.SmallDateTime, 4, "StartDate2");
            insertParams[13] = new SqlParameter("@EndDate2", SqlDbType.SmallDateTime, 4, "EndDate2");
            insertParams[14] = new SqlParameter("@Used2", SqlDbType.Bit, 1, "Used2");
            insertParams[15] = new SqlParameter("@RecordMessageStartTreatment", SqlDbType.TinyInt, 1, "RecordMessageStartTreatment");
            insertParams[16] = new SqlParameter("@RecordMessageHighCost", SqlDbType.TinyInt, 1, "RecordMessageHighCost");
            insertParams[17] = new SqlParameter("@FKRegistered", SqlDbType.Bit, 1, "FKRegistered");
            insertParams[18] = new SqlParameter("@StbAmountAvailable", SqlDbType.Decimal, 9, "StbAmountAvailable");
            insertParams[19] = new SqlParameter("@StbValidFrom", SqlDbType.SmallDateTime, 4, "StbValidFrom");
            insertParams[20] = new SqlParameter("@StbValidTo", SqlDbType.DateTime, 4, "StbValidTo");
            insertParams[21] = new SqlParameter("@PatientStbId", SqlDbType.VarChar, 10, "PatientStbId");
            insertParams[22] = new SqlParameter("@FKCommentary", SqlDbType.VarChar, 500, "FKCommentary");


            updateParams = new SqlParameter[23];
            updateParams[0] = new SqlParameter("@PatientActorID", SqlDbType.Int, 4, "PatientActorID");
            updateParams[1] = new SqlParameter("@LastCheckedDate", SqlDbType.DateTime, 8, "LastCheckedDate");
            updateParams[2] = new SqlParameter("@EligibilityStatus", SqlDbType.Bit, 1, "EligibilityStatus");
            updateParams[3] = new SqlParameter("@HighCostAmount", SqlDbType.Decimal, 9, "HighCostAmount");
            updateParams[4] = new SqlParameter("@HighCostStartDate", SqlDbType.SmallDateTime, 4, "HighCostStartDate");
            updateParams[5] = new SqlParameter("@HighCostEndDate", SqlDbType.SmallDateTime, 4, "HighCostEndDate");
            updateParams[6] = new SqlParameter("@LastTreatmentDate", SqlDbType.DateTime, 8, "LastTreatmentDate");
            updateParams[7] = new SqlParameter("@Amount1", SqlDbType.Decimal, 9, "Amount1");
            updateParams[8] = new SqlParameter("@StartDate1", SqlDbType.SmallDateTime, 4, "StartDate1");
            updateParams[9] = new SqlParameter("@EndDate1", SqlDbType.SmallDateTime, 4, "EndDate1");
            updateParams[10] = new SqlParameter("@Used1", SqlDbType.Bit, 1, "Used1");
            updateParams[11] = new SqlParameter("@Amount2", SqlDbType.Decimal, 9, "Amount2");
            updateParams[12] = new SqlParameter("@StartDate2", SqlDbType.SmallDateTime, 4, "StartDate2");
            updateParams[13] = new SqlParameter("@EndDate2", SqlDbType.SmallDateTime, 4, "EndDate2");
            updateParams[14] = new SqlParameter("@Used2", SqlDbType.Bit, 1, "Used2");
            updateParams[15] = new SqlParameter("@RecordMessageStartTreatment", SqlDbType.TinyInt, 1, "RecordMessageStartTreatment");
            updateParams[16] = new SqlParameter("@RecordMessageHighCost", SqlDbType.TinyInt, 1, "RecordMessageHighCost");
            updateParams[17] = new SqlParameter("@FKRegistered", SqlDbType.Bit, 1, "FKRegistered");
            updateParams[18] = new SqlParameter("@StbAmountAvailable", SqlDbType.Decimal, 9, "StbAmountAvailable");
            updateParams[19] = new SqlParameter("@StbValidFrom", SqlDbType.SmallDateTime, 4, "StbValidFrom");
            updateParams[20] = new SqlParameter("@StbValidTo", SqlDbType.DateTime, 4, "StbValidTo");
            updateParams[21] = new SqlParameter("@PatientStbId", SqlDbType.VarChar, 10, "PatientStbId");
            updateParams[22] = new SqlParameter("@FKCommentary", SqlDbType.VarChar, 500, "FKCommentary");


            InsertString = "InsertSeFKPatient";
            UpdateString = "UpdateSeFKPatient";
            DeleteString = "";
            SourceTable = "SeFKPatientActor";
            CmdType = CommandType.StoredProcedure;

            // The first two UpdateRowSource arguments are FirstReturnedRecord, so the first row
            // each procedure returns can be copied back into the saved DataRow; the third is None.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Writes the two record-message flags of one patient as numeric literals; for values 1 and
        /// 2 and patient 42 the text reads "SET RecordMessageStartTreatment = 1,
        /// RecordMessageHighCost = 2 WHERE PatientActorID = 42". The parameterless SaveData takes
        /// no caller connection or transaction.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            InsertString = "";
            // The enum values are cast to short so their numbers, not their names, go into the SQL
            // text.
            UpdateString = "UPDATE SeFKPatientActor SET RecordMessageStartTreatment = " + ((short)recordMessageStartTreatment).ToString() + ", RecordMessageHighCost = " + ((short)recordMessageHighCost).ToString() + " WHERE PatientActorID = " + patientID.ToString();
            DeleteString = "";
            SourceTable = "SeFKPatientActor";
            CmdType = CommandType.Text;

            SaveData();
            return;
        }

        #endregion SE FK Patient

        #region SE Claim Message

        /// <summary>
        /// Sets Active to 1 or 0 on one claim message inside the caller's transaction; an id that
        /// matches no row changes nothing and raises no signal here.
        /// </summary>
        public void UpdateSeClaimMessageActive(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            InsertString = "";
            UpdateString = "UPDATE SeClaimMessage SET Active = " + (active ? "1" : "0") + " WHERE seClaimMessageID = " + seClaimMessageID.ToString();
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            SaveData(ref sqlConn, ref sqlTransaction);
            return;
        }

        /// <summary>
        /// Use this function to update a dataset for SeClaimMessage
        /// </summary>
        /// <param name="sqlConn">SQL Connection</param>
        /// <param name="sqlTransaction">SQL Transaction</param>
        /// <param name="updatedDataSet">Must contain "SeClaimMessage" datatable</param>
        public void UpdateSeClaimMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            // Only the Treated column is written, bound as SmallInt from the DataSet's Treated
            // column and matched on SeClaimMessageID; with no insert or delete text, only the
            // update path has a statement.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            updateParams[1] = new SqlParameter("@Treated", SqlDbType.SmallInt, 1, "Treated");


            InsertString = "";
            UpdateString = "UPDATE SeClaimMessage SET Treated = @Treated WHERE SeClaimMessageID = @SeClaimMessageID";
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            SaveData(ref sqlConn, ref sqlTransaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
        }
        #endregion SE Claim Message

        #region SE Dentalcare Contract & Co
        #region SE Contract
        /// <summary>
        /// Saves inserted, changed and deleted SeDentalCareContract rows within the caller's
        /// transaction and returns the DataSet with its changes accepted.
        /// </summary>
        public virtual DataSet UpdateSeDentalCareContract(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[10];
            insertParams[0] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[1] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[2] = new SqlParameter("@DentalCareContractID", SqlDbType.VarChar, 50, "DentalCareContractID");
            insertParams[3] = new SqlParameter("@OrganizationNumber", SqlDbType.VarChar, 10, "OrganizationNumber");
            insertParams[4] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            insertParams[5] = new SqlParameter("@ContractPrice", SqlDbType.Decimal, 9, "ContractPrice");
            insertParams[6] = new SqlParameter("@StartDate", SqlDbType.SmallDateTime, 4, "StartDate");
            insertParams[7] = new SqlParameter("@EndDate", SqlDbType.SmallDateTime, 4, "EndDate");
            insertParams[8] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[9] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 2, "CreationType");

            // The update set carries the key SeDentalCareContractID in addition to the ten insert
            // columns, so each row is matched by its own id.
            updateParams = new SqlParameter[11];
            updateParams[0] = new SqlParameter("@SeDentalCareContractID", SqlDbType.Int, 4, "SeDentalCareContractID");
            updateParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[2] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[3] = new SqlParameter("@OrganizationNumber", SqlDbType.VarChar, 10, "OrganizationNumber");
            updateParams[4] = new SqlParameter("@DentalCareContractID", SqlDbType.VarChar, 50, "DentalCareContractID");
            updateParams[5] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            updateParams[6] = new SqlParameter("@ContractPrice", SqlDbType.Decimal, 9, "ContractPrice");
            updateParams[7] = new SqlParameter("@StartDate", SqlDbType.SmallDateTime, 4, "StartDate");
            updateParams[8] = new SqlParameter("@EndDate", SqlDbType.SmallDateTime, 4, "EndDate");
            updateParams[9] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[10] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 2, "CreationType");

            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeDentalCareContractID", SqlDbType.Int, 4, "SeDentalCareContractID");

            InsertString = "INSERT INTO SeDentalCareContract ([PatientActor_ID],[Active],[DentalCareContractID],[OrganizationNumber],[ClinicID],[ContractPrice],[StartDate],[EndDate],[Business_ID],[CreationType]) ";
            InsertString += "VALUES (@PatientActor_ID,@Active,@DentalCareContractID,@OrganizationNumber,@ClinicID,@ContractPrice,@StartDate,@EndDate,@Business_ID,@CreationType) ";
            // After the insert, the new row is selected back by @@Identity; with
            // FirstReturnedRecord that row, including the generated SeDentalCareContractID,
            // refreshes the DataRow.
            InsertString += "SELECT * FROM SeDentalCareContract WHERE SeDentalCareContractID = @@Identity ";
            // The WHERE clause also requires the stored CreationType to equal the row's value, and
            // the SET list leaves CreationType out, so an update never changes it and a row whose
            // stored CreationType differs is not updated.
            UpdateString = "UPDATE SeDentalCareContract SET PatientActor_ID=@PatientActor_ID,Active=@Active,OrganizationNumber=@OrganizationNumber,DentalCareContractID=@DentalCareContractID,ClinicID=@ClinicID,ContractPrice=@ContractPrice,StartDate=@StartDate,EndDate=@EndDate,Business_ID=@Business_ID WHERE SeDentalCareContractID=@SeDentalCareContractID AND CreationType=@CreationType";
            DeleteString = "DELETE FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID";

            SourceTable = "SeDentalCareContract";
            CmdType = CommandType.Text;

            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

            // AcceptChanges marks every row of the contract table as unchanged, so saving the same
            // DataSet again does not resend them; of the DataSet methods here only this one does
            // it. The table must exist, or the indexer returns null and this line throws.
            updatedDataSet.Tables["SeDentalCareContract"].AcceptChanges();
            return updatedDataSet;
        }
        #endregion SE Contract

        #region SE Contract Diagnosis
        /// <summary>
        /// Saves SeDentalCareContractDiagnosis rows in the caller's transaction, using one
        /// generated key per diagnosis and the contract id as a foreign key column. Unlike the
        /// contract method it leaves the row changes unaccepted.
        /// </summary>
        public virtual DataSet UpdateSeDentalCareContractDiagnosis(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            insertParams[1] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");


            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@SeDentalCareContractDiagnosisID", SqlDbType.Int, 4, "SeDentalCareContractDiagnosisID");
            updateParams[1] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            updateParams[2] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");


            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeDentalCareContractDiagnosisID", SqlDbType.Int, 4, "SeDentalCareContractDiagnosisID");

            // The trailing SELECT returns the inserted diagnosis by @@Identity so its new
            // SeDentalCareContractDiagnosisID reaches the DataRow.
            InsertString = "INSERT INTO SeDentalCareContractDiagnosis ([SeDentalCareContract_ID],[DiagnosisCode]) VALUES (@SeDentalCareContract_ID,@DiagnosisCode) ";
            InsertString += "SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContractDiagnosisID = @@Identity ";
            UpdateString = "UPDATE SeDentalCareContractDiagnosis SET SeDentalCareContract_ID = @SeDentalCareContract_ID, DiagnosisCode = @DiagnosisCode WHERE SeDentalCareContractDiagnosisID = @SeDentalCareContractDiagnosisID ";
            DeleteString = "DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContractDiagnosisID = @SeDentalCareContractDiagnosisID ";
            SourceTable = "SeDentalCareContractDiagnosis";
            CmdType = CommandType.Text;

            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

            return updatedDataSet;
        }
        #endregion SE Contract Diagnosis

        #region SE Customer Message
        /// <summary>
        /// Saves SeDentalCareContractMessage rows in the caller's transaction with the same insert,
        /// update and delete pattern, and returns the DataSet without accepting its changes.
        /// </summary>
        public virtual DataSet UpdateSeDentalCareContractMessage(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[12];
            insertParams[0] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            insertParams[1] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[2] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[3] = new SqlParameter("@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate");
            insertParams[4] = new SqlParameter("@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus");
            insertParams[5] = new SqlParameter("@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate");
            insertParams[6] = new SqlParameter("@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage");
            insertParams[7] = new SqlParameter("@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand");
            insertParams[8] = new SqlParameter("@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount");
            insertParams[9] = new SqlParameter("@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse");
            insertParams[10] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
            insertParams[11] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");


            // The update parameters match the twelve insert columns plus the
            // SeDentalCareContractMessageID key used in the WHERE clause.
            updateParams = new SqlParameter[13];
            updateParams[0] = new SqlParameter("@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID");
            updateParams[1] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            updateParams[2] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[3] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[4] = new SqlParameter("@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate");
            updateParams[5] = new SqlParameter("@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus");
            updateParams[6] = new SqlParameter("@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate");
            updateParams[7] = new SqlParameter("@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage");
            updateParams[8] = new SqlParameter("@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand");
            updateParams[9] = new SqlParameter("@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount");
            updateParams[10] = new SqlParameter("@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse");
            updateParams[11] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
            updateParams[12] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");


            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID");



            InsertString = "INSERT INTO SeDentalCareContractMessage ([SeDentalCareContract_ID],[RequestID],[CreatedDate],[SubmitDate],[ReceivedStatus],[ReceivedDate],[ResponseMessage],[ATBDemand],[ATBDemandAmount],[ATBResponse],[MainContractMessage],[Active]) ";
            InsertString += "VALUES (@SeDentalCareContract_ID,@RequestID,@CreatedDate,@SubmitDate,@ReceivedStatus,@ReceivedDate,@ResponseMessage,@ATBDemand,@ATBDemandAmount,@ATBResponse,@MainContractMessage,@Active) ";
            // Selecting the row by @@Identity hands the generated SeDentalCareContractMessageID
            // back to the inserted DataRow.
            InsertString += "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @@Identity ";
            UpdateString = "UPDATE SeDentalCareContractMessage SET SeDentalCareContract_ID=@SeDentalCareContract_ID,RequestID=@RequestID,CreatedDate=@CreatedDate,SubmitDate=@SubmitDate,ReceivedStatus=@ReceivedStatus,ReceivedDate=@ReceivedDate,ResponseMessage=@ResponseMessage,ATBDemand=@ATBDemand,ATBDemandAmount=@ATBDemandAmount,ATBResponse=@ATBResponse,MainContractMessage=@MainContractMessage,Active=@Active WHERE SeDentalCareContractMessageID=@SeDentalCareContractMessageID ";
            DeleteString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";

            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;

            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

            return updatedDataSet;
        }
        #endregion SE Customer Message
        #endregion SE DentalCare Contract
    }
}
