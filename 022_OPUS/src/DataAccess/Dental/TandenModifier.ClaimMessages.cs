/*
 * Saves dental claim messages, response messages, dental care contract messages, journal rows and
 * examination forms to SQL Server through the inherited SaveData. Each method assigns some of the
 * shared instance fields (insertParams, updateParams, deleteParams, InsertString, UpdateString,
 * DeleteString, SourceTable, CmdType) and then calls a SaveData overload, so those fields must be
 * set before that call and keep their values afterwards. The DataSet methods supply insert and
 * update commands whose parameters are bound to columns of the same name, and return the same
 * DataSet object they were given. Most one-off methods put their single statement, even a DELETE,
 * in UpdateString and blank the other strings. The ref overloads take the caller's connection, and
 * sometimes its transaction, and pass them on to SaveData.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental {
    public partial class TandenModifier : OPUSModifier {

        #region Write functions

        /// <summary>
        /// Builds the insert, update and delete commands for SeClaimMessage rows and hands dsToSave
        /// to SaveData. The DataSet is returned as the same object, so any values copied back into
        /// its rows are visible through either reference. The resetTreatments flag changes only the
        /// update batch.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage(DataSet dsToSave, bool resetTreatments) {
            // The last argument of each parameter is its source column, so the DataSet table must
            // have a column whose name matches each string exactly.
            insertParams = new SqlParameter[23];
            insertParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            insertParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            insertParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            insertParams[11] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            insertParams[12] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            insertParams[13] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[14] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            insertParams[15] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[16] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[17] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[18] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[19] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[20] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            insertParams[21] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            insertParams[22] = new SqlParameter("@Treated", SqlDbType.SmallInt, 4, "Treated");

            // This list matches the insert list entry for entry. Here @SeClaimMessageID is the key
            // that the WHERE clause of the update matches on.
            updateParams = new SqlParameter[23];
            updateParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            updateParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            updateParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            updateParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            updateParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            updateParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            updateParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            updateParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            updateParams[10] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            updateParams[11] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[12] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            updateParams[13] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            updateParams[14] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            updateParams[15] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[16] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            updateParams[17] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            updateParams[18] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            updateParams[19] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            updateParams[20] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            updateParams[21] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            updateParams[22] = new SqlParameter("@Treated", SqlDbType.SmallInt, 4, "Treated");

            // A delete needs only the key. The same value is used by both statements of
            // DeleteString.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");

            // SeClaimMessageID is left out of the column list because the server generates it.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
            InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[PreAssessmentClaimStatus],[Treated]) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
            // CreatedDate is stamped by the server with getDate() on insert, whatever the row
            // holds.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@PreAssessmentClaimStatus,@Treated) " + "\n";
            // The trailing SELECT returns the row just inserted, found by @@identity. This lets
            // the caller's row pick up the generated SeClaimMessageID and the server-set
            // CreatedDate.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            // Every column is written back, CreatedDate included. The row must therefore still
            // carry the stored value, or the update replaces it with whatever the row holds.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, ";
            UpdateString += "HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, ";
            UpdateString += "SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,RequestID = @RequestID,PreAssessmentClaimStatus = @PreAssessmentClaimStatus, Treated = @Treated ";
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID " + "\n";
            // With resetTreatments the update becomes a two-statement batch. After a message is
            // updated, every one of its SeClaimMessageTreatments rows gets SubmitResult 0 and
            // SubmitResultComment '-'.
            if (resetTreatments) {

                UpdateString += "UPDATE SeClaimMessageTreatments SET SubmitResult = 0, SubmitResultComment = '-' WHERE SEClaimMessage_ID = @SeClaimMessageID ";
            }
            // Treatment rows are deleted before their parent message, so no treatment row is left
            // pointing at a message that is gone.
            DeleteString = "DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID " + "\n";
            DeleteString += "DELETE FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID ";

            SourceTable = "SeClaimMessage";

            CmdType = CommandType.Text;
            // Both is passed for insert and update so that returned rows and output values can
            // reach the DataRow. None is passed for delete because a deleted row has nothing to
            // receive.
            this.SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            return dsToSave;
        }

        /// <summary>
        /// Sets Treated to -1 on SeClaimMessage rows, matched by RequestID or by ClaimID. It
        /// returns the int produced by the parameterless SaveData.
        /// </summary>
        public int ResetSeClaimMessageTreated(string _requestID, string _claimID) {
            InsertString = "";

            updateParams = new SqlParameter[1];
            // A non-empty _requestID takes precedence and _claimID is then ignored. _requestID
            // must not be null, since .Length is read on it.
            if (_requestID.Length != 0) {
                updateParams[0] = new SqlParameter("@RequestID", _requestID);
                // (-1).ToString() yields "-1", so the text reads "SET Treated = -1 WHERE RequestID
                // = @RequestID".
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE RequestID = @RequestID";
            } else {
                // Example: _requestID "" and _claimID "A17" gives "... WHERE ClaimID = @ClaimID"
                // with @ClaimID bound to "A17". A null _claimID is sent as DBNull.Value.
                updateParams[0] = new SqlParameter("@ClaimID", (object)_claimID ?? DBNull.Value);
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE ClaimID = @ClaimID";
            }

            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Deletes one SeFkResponseMessage row, but only if its ResponseType is 1. It returns true
        /// once SaveData returns, whether or not a row matched.
        /// </summary>
        public bool DeletePaymentSpecificationByID(int SeFkResponseMessageID) {
            InsertString = "";
            // The DELETE is carried in UpdateString with the ID concatenated in. Example: ID 57
            // gives "... WHERE ResponseType = 1 AND SeFkResponseMessageID = 57".
            UpdateString = "DELETE FROM SeFkResponseMessage WHERE ResponseType = " + 1.ToString() + " AND SeFkResponseMessageID = " + SeFkResponseMessageID.ToString();
            DeleteString = "";
            SourceTable = "SeFkResponseMessage";
            CmdType = CommandType.Text;
            SaveData();
            return true;
        }

        /// <summary>
        /// Deletes the specified dental messages
        /// </summary>
        /// <param name="SeDentalCareContractMessageID"></param>
        /// <returns></returns>
        public bool DeleteDentalContractMesssageByID(int SeDentalCareContractMessageID) {
            InsertString = "";
            // The DELETE rides in UpdateString like the other one-off statements. The method
            // returns true whether or not a row was removed.
            UpdateString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " + SeDentalCareContractMessageID.ToString();
            DeleteString = "";
            SourceTable = "SeDentalCareContractMessageID";
            CmdType = CommandType.Text;
            SaveData();
            return true;

        }
        /// <summary>
        /// Updates Journalentries Fordeling to 'P'
        /// </summary>
        /// <param name="ID"></param>
        public bool SetPatient100ByJournalID(List<int> ID) {
            // An empty list returns true without running any SQL. A null list throws on .Count.
            if (ID.Count < 1) {
                return true;
            }
            // Joins the IDs with ", " to form an IN list. Example: [4, 9, 12] becomes "4, 9, 12",
            // giving "WHERE ID in(4, 9, 12)".
            StringBuilder SqlIn = new StringBuilder();
            SqlIn.Append(ID[0].ToString());
            for (int i = 1; i < ID.Count; i++) {
                SqlIn.Append(", " + ID[i].ToString());
            }

            InsertString = "";
            // Each listed Journal row gets Fordeling 'P' and has FKHon and FkHon2 set to 0 in a
            // single statement.
            UpdateString = "UPDATE Journal SET Fordeling = 'P', FKHon = 0, FkHon2 = 0 WHERE ID in(" + SqlIn.ToString() + ")";
            DeleteString = "";
            SourceTable = "Journal";
            CmdType = CommandType.Text;
            SaveData();
            return true;
        }

        /// <summary>
        /// Sets or clears ClaimID on one SeClaimMessage row and always returns true once SaveData
        /// returns.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID) {
            InsertString = "";
            // A blank or whitespace-only value writes a SQL NULL literal, so no parameter is
            // needed. newClaimID must not be null, since Trim is called on it.
            if (newClaimID.Trim() == "") {
                UpdateString = "UPDATE SeClaimMessage SET ClaimID = null WHERE SeClaimMessageID = " + SeClaimMessageID.ToString();
            } else {
                // Only the blank test uses the trimmed value; the stored value is untrimmed.
                // Example: " A1 " is not blank and is written as " A1 ".
                updateParams = new SqlParameter[1];
                updateParams[0] = new SqlParameter("@ClaimID", newClaimID);
                UpdateString = "UPDATE SeClaimMessage SET ClaimID = @ClaimID WHERE SeClaimMessageID = " + SeClaimMessageID.ToString();

            }
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;
            SaveData();
            return true;
        }

        /// <summary>
        /// Writes CorrectionType and ClaimID on one SeClaimMessage row in one statement and returns
        /// true once SaveData returns.
        /// </summary>
        public bool SetSeClaimMessageCorrection3(int SeClaimMessageID, string newClaimID) {
            InsertString = "";
            // ct is 4, so the text reads "SET CorrectionType = 4, ClaimID = @ClaimID".
            short ct = 4;
            updateParams = new SqlParameter[1];
            // A null newClaimID becomes DBNull.Value and stores NULL. Unlike
            // UpdateClaimIDBySeClaimMessageID, a blank string is stored as it is.
            updateParams[0] = new SqlParameter("@ClaimID", (object)newClaimID ?? DBNull.Value);
            UpdateString = "UPDATE SeClaimMessage SET CorrectionType = " + ct.ToString() + ", ClaimID = @ClaimID WHERE SeClaimMessageID = " + SeClaimMessageID.ToString();
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;
            SaveData();
            return true;
        }

        /// <summary>
        /// Overload that sets Treated to -1 on the claim messages tied to one FaktID through
        /// Journal. It returns the int from the parameterless SaveData.
        /// </summary>
        public int ResetSeClaimMessageTreated(int faktID) {
            InsertString = "";
            // The subquery collects the Journal.TVRID values whose Journal row has this FaktID and
            // whose message has InsuranceSystem 200807. Those IDs then pick the SeClaimMessage
            // rows to reset.
            UpdateString = "UPDATE SeClaimMessage Set Treated = -1 WHERE SeClaimMessageID in( SELECT TVRID FROM Journal, SeClaimMessage "
                         + "WHERE FaktID = " + faktID.ToString() + " AND Journal.TVRID = SeClaimMessage.SEClaimMessageID AND InsuranceSystem = 200807)";
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Sets Treated to -1 on the dental care contract messages tied to one FaktID through
        /// Journal. It returns the int from SaveData.
        /// </summary>
        public int ResetSeDentalContractTreated(int faktID) {
            InsertString = "";
            // This matches on Journal.RefTBID rather than TVRID. Besides the FaktID and
            // InsuranceSystem 200807 filters, it keeps only Journal rows with Kode 32005.
            UpdateString = "UPDATE SeDentalCareContractMessage Set Treated = -1 WHERE SeDentalCareContractMessageID in( SELECT RefTBID FROM Journal, SeDentalCareContractMessage "
                         + "WHERE FaktID = " + faktID.ToString() + " AND Journal.RefTBID = SeDentalCareContractMessage.SeDentalCareContractMessageID AND InsuranceSystem = 200807 AND Kode = 32005)";
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Builds the insert, update and delete commands for SeFKResponseMessage rows, keyed by
        /// their GUID, and returns the same DataSet.
        /// </summary>
        public virtual DataSet SaveFKResponseMessage(DataSet dsToSave) {
            // No identity is involved here. The insert writes the GUID supplied by the row, so
            // each new row must already carry a value in SeFkResponseMessageGUID.
            insertParams = new SqlParameter[6];
            insertParams[0] = new SqlParameter("@SeFkResponseMessageGUID", SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[2] = new SqlParameter("@ResponseType", SqlDbType.SmallInt, 4, "ResponseType");
            insertParams[3] = new SqlParameter("@ReceivedTime", SqlDbType.SmallDateTime, 4, "ReceivedTime");
            // Size 0 on the VarBinary parameter lets ADO.NET take the length from each value, so
            // messages of any length are sent whole.
            insertParams[4] = new SqlParameter("@XMLMessage", SqlDbType.VarBinary, 0, "XMLMessage");
            insertParams[5] = new SqlParameter("@Handled", SqlDbType.Bit, 1, "Handled");

            updateParams = new SqlParameter[6];
            updateParams[0] = new SqlParameter("@SeFkResponseMessageGUID", SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            updateParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[2] = new SqlParameter("@ResponseType", SqlDbType.SmallInt, 4, "ResponseType");
            updateParams[3] = new SqlParameter("@ReceivedTime", SqlDbType.SmallDateTime, 4, "ReceivedTime");
            updateParams[4] = new SqlParameter("@XMLMessage", SqlDbType.VarBinary, 0, "XMLMessage");
            updateParams[5] = new SqlParameter("@Handled", SqlDbType.Bit, 1, "Handled");

            // Unlike SaveSEClaimMessage, there is no trailing SELECT, because the key is already
            // known on the client.
            InsertString = "INSERT INTO SeFKResponseMessage ([SeFKResponseMessageGUID],[Business_ID],[ResponseType],[ReceivedTime],[XMLMessage],[Handled]) ";
            InsertString += "VALUES (@SeFKResponseMessageGUID,@Business_ID,@ResponseType,@ReceivedTime,@XMLMessage,@Handled) ";

            // The GUID is only used to find the row and is never changed by the update.
            UpdateString = "UPDATE SeFKResponseMessage SET Business_ID = @Business_ID,ResponseType = @ResponseType,ReceivedTime = @ReceivedTime, XMLMessage = @XMLMessage,Handled = @Handled ";
            UpdateString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID ";

            // The delete command binds @SeFKResponseMessageGUID from the row's GUID column.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeFkResponseMessageGUID", SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            DeleteString = "DELETE FROM SeFKResponseMessage ";
            DeleteString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID";

            SourceTable = "SeFKResponseMessage";

            CmdType = CommandType.Text;
            // This uses the same row-source settings as SaveSEClaimMessage: Both for insert and
            // update, None for delete.
            this.SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            return dsToSave;
        }

        /// <summary>
        /// Marks the listed response messages as Handled = 1 on the caller's connection and
        /// transaction. It returns false for an empty list and true after SaveData returns.
        /// </summary>
        public virtual bool SaveHandledFKResponseMessages(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID) {
            // An empty list returns false and runs no SQL, so callers can tell that nothing was
            // sent.
            if (requestID.Count == 0) {
                return false;
            }
            StringBuilder SqlIn = new StringBuilder();
            // Each GUID is quoted in its default hyphenated form. Example: two IDs give
            // "'g1','g2'" inside in( ).
            SqlIn.Append("'" + requestID[0].ToString() + "'");
            for (int i = 1; i < requestID.Count; i++) {
                SqlIn.Append(",'" + requestID[i].ToString() + "'");
            }

            InsertString = "";
            // All listed messages are updated by a single statement.
            UpdateString = "UPDATE SeFKResponseMessage SET Handled = 1 WHERE SeFKResponseMessageGUID in(" + SqlIn.ToString() + ")";
            DeleteString = "";
            SourceTable = "SeFKResponseMessage";
            CmdType = CommandType.Text;
            // The connection and transaction are passed by ref, so the update runs in whatever
            // transaction the caller holds open.
            this.SaveData(ref sqlConn, ref sqlTransaction);
            return true;
        }

        /// <summary>
        /// Sets Treated = 1 on the listed dental care contract messages within the caller's
        /// connection and transaction. It returns false for an empty list and otherwise true.
        /// </summary>
        public virtual bool UpdateSeContractMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idList) {
            // This returns false on empty, unlike SetPatient100ByJournalID, which returns true.
            if (idList.Count == 0) {
                return false;
            }
            StringBuilder SqlIn = new StringBuilder();
            // This builds the same ", "-separated integer IN list as SetPatient100ByJournalID.
            // Example: [3, 8] gives "in(3, 8)".
            SqlIn.Append(idList[0].ToString());
            for (int i = 1; i < idList.Count; i++) {
                SqlIn.Append(", " + idList[i].ToString());
            }

            InsertString = "";
            UpdateString = "UPDATE SeDentalCareContractMessage SET Treated = 1 WHERE SeDentalCareContractMessageID in(" + SqlIn.ToString() + ")";
            DeleteString = "";
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;
            this.SaveData(ref sqlConn, ref sqlTransaction);
            return true;
        }

        /// <summary>
        /// Stamps SubmitDate on every message that belongs to one contract, so one call can update
        /// several rows. It returns true after SaveData returns.
        /// </summary>
        public virtual bool SaveSubmittedDentalCareContract (int SeDentalcareContractID, ref SqlConnection sqlCon) {
            InsertString = "";
            // The time comes from the server's GetDate(), not the client clock.
            UpdateString = "UPDATE SeDentalCareContractMessage SET SubmitDate = GetDate() WHERE SeDentalCareContract_ID = " + SeDentalcareContractID.ToString();
            DeleteString = "";
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;
            // Runs on the caller's connection, passed by ref. No transaction is given here.
            this.SaveData(ref sqlCon);
            return true;
        }

        /// <summary>
        /// Inserts or updates records in FiExaminationForm
        /// </summary>
        /// <param name="updatedDataSetToUse"></param>
        /// <returns></returns>
        public DataSet InsertDentalExaminationFI(DataSet updatedDataSetToUse) {
            // FiExaminationFormID is bound only so that the update's WHERE clause can find the
            // row. The insert lets the server generate it.
            insertParams = new SqlParameter[17];
            insertParams[0] = new SqlParameter("@Date", SqlDbType.SmallDateTime, 4, "Date");
            insertParams[1] = new SqlParameter("@FrontVeteran", SqlDbType.Bit, 1, "FrontVeteran");
            insertParams[2] = new SqlParameter("@ExaminationDate", SqlDbType.SmallDateTime, 4, "ExaminationDate");
            insertParams[3] = new SqlParameter("@PrintOutDate", SqlDbType.SmallDateTime, 4, "PrintOutDate");
            insertParams[4] = new SqlParameter("@TreatmentOfGum", SqlDbType.Bit, 1, "TreatmentOfGum");
            insertParams[5] = new SqlParameter("@ReasonForVisit", SqlDbType.VarChar, 4000, "ReasonForVisit");
            insertParams[6] = new SqlParameter("@AdditionalInformationAttached", SqlDbType.Bit, 1, "AdditionalInformationAttached");
            insertParams[7] = new SqlParameter("@ToObserveInExamination", SqlDbType.VarChar, 4000, "ToObserveInExamination");
            insertParams[8] = new SqlParameter("@ExaminationAtHome", SqlDbType.Bit, 1, "ExaminationAtHome");
            insertParams[9] = new SqlParameter("@SuggestedExaminationOccasions", SqlDbType.TinyInt, 1, "SuggestedExaminationOccasions");
            insertParams[10] = new SqlParameter("@ExaminedByEmployee_ID", SqlDbType.Int, 4, "ExaminedByEmployee_ID");
            insertParams[11] = new SqlParameter("@FiExaminationFormID", SqlDbType.Int, 6, "FiExaminationFormID");
            insertParams[12] = new SqlParameter("@SFnr", SqlDbType.VarChar, 20, "SFnr");
            insertParams[13] = new SqlParameter("@DentistName", SqlDbType.VarChar, 100, "DentistName");
            insertParams[14] = new SqlParameter("@City", SqlDbType.VarChar, 50, "City");
            insertParams[15] = new SqlParameter("@Phone", SqlDbType.VarChar, 30, "Phone");
            insertParams[16] = new SqlParameter("@OrdinationDate", SqlDbType.SmallDateTime, 4, "OrdinationDate");

            updateParams = new SqlParameter[17];
            updateParams[0] = new SqlParameter("@Date", SqlDbType.SmallDateTime, 4, "Date");
            updateParams[1] = new SqlParameter("@FrontVeteran", SqlDbType.Bit, 1, "FrontVeteran");
            updateParams[2] = new SqlParameter("@ExaminationDate", SqlDbType.SmallDateTime, 4, "ExaminationDate");
            updateParams[3] = new SqlParameter("@PrintOutDate", SqlDbType.SmallDateTime, 4, "PrintOutDate");
            updateParams[4] = new SqlParameter("@TreatmentOfGum", SqlDbType.Bit, 1, "TreatmentOfGum");
            updateParams[5] = new SqlParameter("@ReasonForVisit", SqlDbType.VarChar, 4000, "ReasonForVisit");
            updateParams[6] = new SqlParameter("@AdditionalInformationAttached", SqlDbType.Bit, 1, "AdditionalInformationAttached");
            updateParams[7] = new SqlParameter("@ToObserveInExamination", SqlDbType.VarChar, 4000, "ToObserveInExamination");
            updateParams[8] = new SqlParameter("@ExaminationAtHome", SqlDbType.Bit, 1, "ExaminationAtHome");
            updateParams[9] = new SqlParameter("@SuggestedExaminationOccasions", SqlDbType.TinyInt, 1, "SuggestedExaminationOccasions");
            updateParams[10] = new SqlParameter("@ExaminedByEmployee_ID", SqlDbType.Int, 4, "ExaminedByEmployee_ID");
            updateParams[11] = new SqlParameter("@FiExaminationFormID", SqlDbType.Int, 6, "FiExaminationFormID");
            updateParams[12] = new SqlParameter("@SFnr", SqlDbType.VarChar, 20, "SFnr");
            updateParams[13] = new SqlParameter("@DentistName", SqlDbType.VarChar, 100, "DentistName");
            updateParams[14] = new SqlParameter("@City", SqlDbType.VarChar, 50, "City");
            updateParams[15] = new SqlParameter("@Phone", SqlDbType.VarChar, 30, "Phone");
            updateParams[16] = new SqlParameter("@OrdinationDate", SqlDbType.SmallDateTime, 4, "OrdinationDate");


            // The insert and the SELECT that follows run as one batch, separated by ";".
            InsertString = "INSERT INTO FiExaminationForm(";
            InsertString += "Date, FrontVeteran, ExaminationDate, PrintOutDate, TreatmentOfGum, ReasonForVisit, ";
            InsertString += "AdditionalInformationAttached, ToObserveInExamination, ExaminationAtHome, SuggestedExaminationOccasions, ";
            InsertString += "ExaminedByEmployee_ID, SFnr, DentistName, City, Phone, OrdinationDate)";
            InsertString += " VALUES (";
            InsertString += "@Date, @FrontVeteran, @ExaminationDate, @PrintOutDate, @TreatmentOfGum, @ReasonForVisit, ";
            InsertString += "@AdditionalInformationAttached, @ToObserveInExamination, @ExaminationAtHome, @SuggestedExaminationOccasions, ";
            InsertString += "@ExaminedByEmployee_ID, @SFnr, @DentistName, @City, @Phone, @OrdinationDate);";
            // Returns the new row found by @@IDENTITY, so that FirstReturnedRecord can copy the
            // generated FiExaminationFormID back into the caller's row.
            InsertString += "SELECT * FROM FiExaminationForm WHERE FiExaminationFormID = @@IDENTITY ";

            // Every column except the key is rewritten from the row's current values.
            UpdateString = "UPDATE FiExaminationForm SET Date = @Date, FrontVeteran = @FrontVeteran, ";
            UpdateString += "ExaminationDate = @ExaminationDate, PrintOutDate = @PrintOutDate, ";
            UpdateString += "TreatmentOfGum = @TreatmentOfGum, ReasonForVisit = @ReasonForVisit, ";
            UpdateString += "AdditionalInformationAttached = @AdditionalInformationAttached, ToObserveInExamination = @ToObserveInExamination, ";
            UpdateString += "ExaminationAtHome = @ExaminationAtHome, SuggestedExaminationOccasions = @SuggestedExaminationOccasions, ";
            UpdateString += "ExaminedByEmployee_ID = @ExaminedByEmployee_ID, SFnr = @SFnr, DentistName = @DentistName, City = @City, Phone = @Phone, OrdinationDate = @OrdinationDate WHERE FiExaminationFormID = @FiExaminationFormID;";

            CmdType = CommandType.Text;
            SourceTable = "";
            // FirstReturnedRecord is used for both insert and update. The update returns no rows,
            // so only inserts receive values back. No delete command is built in this method.
            this.SaveData(updatedDataSetToUse, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSetToUse;
        }

        /// <summary>
        /// Sets Treated = 1 on dental care contract messages that were submitted and received,
        /// belong to a clinic, and carry no ATBDemandAmount and no STBAmount. Nothing is returned.
        /// </summary>
        public void SetDentalCareContractTreated(DateTime toDate, string clinicID) {
            updateParams = new SqlParameter[2];
            // Both parameters take their SQL type from the .NET value: toDate is sent as a
            // DateTime and clinicID as a string.
            updateParams[0] = new SqlParameter("@SubmitDate", toDate);
            updateParams[1] = new SqlParameter("@ClinicID", clinicID);

            // SubmitDate must be strictly earlier than toDate, so a message submitted exactly at
            // toDate is skipped. coalesce counts a NULL STBAmount as 0, but a NULL ATBDemandAmount
            // fails "= 0" and excludes the row, as does a NULL ReceivedDate.
            UpdateString = "UPDATE SeDentalCareContractMessage SET Treated = 1 WHERE SubmitDate < @SubmitDate"
                        + " AND SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract WHERE ClinicID = @ClinicID)"
                        + " AND (ATBDemandAmount = 0 AND coalesce(STBAmount, 0.00) = 0) AND ReceivedDate is not null";
            SourceTable = "SeDentalCareContractMessage";

            CmdType = CommandType.Text;
            // InsertString and DeleteString are not assigned here, so they keep the values left by
            // the previous call on this instance.
            this.SaveData();
        }
        #endregion


    }
}
