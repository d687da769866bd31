/*
 * Reads and writes file items for dental records and claim messages by sending parameterized SQL
 * text to DatabaseFactory. Files live in FileItem. They are tied to a dental record, keyed by
 * journal ID, through lnkDentalRecordFileItem rows, and to a claim message through
 * SeClaimMessageFileItems rows, which also carry a request ID, a status, an error code and
 * timestamps. Queries return either raw DataSets or FileData objects built row by row. Most writes
 * run on a SqlTransaction passed in by the caller, but SaveFileItemClaim and the claim-wide status
 * update commit or roll back that transaction themselves. The claim message batch save instead
 * fills command fields inherited from OPUSModifier and hands the changed DataSet to SaveData.
 */
using OPUS.DataAccess.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;


namespace OPUS.BusinessLogic.DA.ADO
{
    using BusinessLogic.Entities;
    /// <summary>
    /// Data accessor for file management.
    /// </summary>
    class FileAccessor : OPUSModifier
    {
        #region Query

        #region GetFiles
        /// <summary>
        /// Gets the file list.
        /// </summary>
        /// <param name="ID">The identifier.</param>
        /// <param name="guid">The unique identifier.</param>
        internal DataSet GetFiles(long ID, Guid guid)
        {
            // Returns every column of both joined tables for the record's files. The journal ID is
            // always bound, and the file filter below is appended only when a specific GUID is
            // asked for.
            string sp = "SELECT *" +
                     " FROM FileItem" +
                     " INNER JOIN lnkDentalRecordFileItem ON FileGUID = FileItemGUID" +
                     " WHERE lnkDentalRecordFileItem.Journal_ID = @JournalID";

            List<SqlParameter> spParamList = new List<SqlParameter>();
            spParamList.Add(new SqlParameter("@JournalId", ID));

            // Guid.Empty means all files. For ID 42 and an empty GUID the query stays as built
            // above with one parameter. A real GUID adds the AND clause and a second parameter, so
            // at most the matching file of record 42 comes back.
            if (guid != Guid.Empty)
            {
                sp += " AND FileItemGUID = @FileItemGUID";
                spParamList.Add(new SqlParameter("@FileItemGUID", guid));
            }

            // A null transaction is passed, so the select runs on its own, outside any caller
            // transaction.
            return DatabaseFactory.ExecuteDataSet(sp, null, spParamList);
        }

        /// <summary>
        /// Gets the files.
        /// </summary>
        /// <param name="guid">The unique identifier.</param>
        internal FileData GetFiles(Guid guid)
        {
            DataSet ds = new DataSet();
            // Stays null when no row matches, so an unknown GUID gives the caller null rather than
            // an exception.
            FileData fileData = null;

            string sp =
                "SELECT FileItemGUID, FileTitle, FileType, FileItem, FileAuthor, FileCreationDate, Comments, Journal_ID " +
                "FROM FileItem " +
                "INNER JOIN lnkDentalRecordFileItem ON FileGUID = @FileItemGuid " +
                "WHERE FileItemGuid = @FileItemGuid ";

            SqlParameter param = new SqlParameter("@FileItemGuid", guid);


            ds = DatabaseFactory.ExecuteDataSet(sp, null, param.AsList());

            // The result is read from the table named Table. If several rows come back, each one
            // overwrites fileData, so the last row read is the one returned.
            foreach (DataRow row in ds.Tables["Table"].Rows)
            {
                // Each value goes through ToString and then Parse, and DateTime.Parse reads the
                // text with the current culture. A NULL FileCreationDate or Journal_ID becomes an
                // empty string and makes Parse throw, and a NULL FileItem fails the byte[] cast,
                // so these columns must hold values.
                fileData = new FileData()
                {
                    FileTitle = row["FileTitle"].ToString(),
                    FileAuthor = row["FileAuthor"].ToString(),
                    FileItem = (byte[])row["FileItem"],
                    FileType = row["FileType"].ToString(),
                    Guid = Guid.Parse(row["FileItemGuid"].ToString()),
                    CreationDate = DateTime.Parse(row["FileCreationDate"].ToString()),
                    Comment = row["Comments"].ToString(),
                    DentalRecordID = int.Parse(row["Journal_ID"].ToString())
                };

            }

            return fileData; ;
        }

        /// <summary>
        /// Loads every file linked to one dental record as FileData objects, in the order the
        /// database returns them. A record with no files gives an empty list, never null.
        /// </summary>
        internal List<FileData> GetFiles(int recordID)
        {
            DataSet ds = new DataSet();
            List<FileData> filesData = new List<FileData>();
            FileData fileData = null;

            string sp =
                "SELECT FileItemGUID, FileTitle, FileType, FileItem, FileAuthor, FileCreationDate, Comments, Journal_ID " +
                "FROM FileItem " +
                "INNER JOIN lnkDentalRecordFileItem ON FileGUID = FileItemGuid " +
                "WHERE lnkDentalRecordFileItem.Journal_ID = @JournaID ";

            // This parameter name must match the placeholder in the query text above exactly, so
            // change both together.
            SqlParameter param = new SqlParameter("@JournaID", recordID);

            ds = DatabaseFactory.ExecuteDataSet(sp, null, param.AsList());

            // Uses the same row-to-FileData mapping as the single-GUID overload, so the date, ID
            // and content columns must likewise be non-NULL.
            foreach (DataRow row in ds.Tables["Table"].Rows)
            {
                fileData = new FileData()
                {
                    FileTitle = row["FileTitle"].ToString(),
                    FileAuthor = row["FileAuthor"].ToString(),
                    FileItem = (byte[])row["FileItem"],
                    FileType = row["FileType"].ToString(),
                    Guid = Guid.Parse(row["FileItemGuid"].ToString()),
                    CreationDate = DateTime.Parse(row["FileCreationDate"].ToString()),
                    Comment = row["Comments"].ToString(),
                    DentalRecordID = int.Parse(row["Journal_ID"].ToString()),
                };

                filesData.Add(fileData);
            }

            return filesData;
        }


        /// <summary>
        /// Overwrites every editable column of one FileItem row, found by its GUID, including the
        /// binary content. No link row is touched, and a GUID with no row changes nothing and
        /// raises no error.
        /// </summary>
        internal void UpdateFileItem(string title, string type, string author, DateTime created, string comments, byte[] blob, Guid fileItemGUID)
        {
            try
            {
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@FileTitle", title));
                spParamList.Add(new SqlParameter("@FileType", type));
                spParamList.Add(new SqlParameter("@FileItem", blob));
                spParamList.Add(new SqlParameter("@FileAuthor", author));
                spParamList.Add(new SqlParameter("@FileCreationDate", created));
                spParamList.Add(new SqlParameter("@Comments", comments));
                spParamList.Add(new SqlParameter("@FileItemGUID", fileItemGUID));


                string sqlText = "UPDATE FileItem SET FileTitle = @FileTitle, FileType = @FileType, FileItem = @FileItem, FileAuthor = @FileAuthor, FileCreationDate = @FileCreationDate, Comments = @Comments WHERE FileItemGUID = @FileItemGUID";

                // Runs with no transaction, so this update stands alone and is not grouped with
                // any other write.
                DatabaseFactory.ExecuteDataSet(sqlText, null, spParamList);

            }
            catch (Exception ex)
            {
                // Any failure is written to the console and swallowed, so the caller cannot tell
                // whether the row was updated.
                Console.WriteLine(ex.ToString());

            }
        }

        /// <summary>
        /// Deletes the file and its link to the dental record.
        /// </summary>
        /// <param name="fileData">The file data.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void DeleteFile(FileData fileData, SqlTransaction sqlTrans)
        {
            // One GUID parameter serves both statements, because the link table's FileGUID and the
            // file table's FileItemGUID hold the same value for a linked file.
            List<SqlParameter> spParamList = new List<SqlParameter>();
            spParamList.Add(new SqlParameter("@FileGUID", fileData.Guid));

            StringBuilder sqlText = new StringBuilder();
            // Link rows are removed before the file row, so no lnkDentalRecordFileItem row is left
            // referring to a file that is gone. Both statements run in one batch on the caller's
            // transaction, which decides whether they are committed together.
            sqlText.AppendLine("DELETE FROM lnkDentalRecordFileItem WHERE FileGUID = @FileGUID;");
            sqlText.AppendLine("DELETE FROM FileItem WHERE FileItemGUID = @FileGUID");

            DatabaseFactory.ExecuteDataSet(sqlText.ToString(), sqlTrans, spParamList);
        }


        internal bool FileExists(Guid fileItemGuid)
        {
            SqlParameter param = new SqlParameter("@fileitemGuid", fileItemGuid);
            int r = 0;
            string sql = "SELECT Count(FileItemGuid) FROM FileItem WHERE FileItemGuid = @fileitemGuid";

            r = DatabaseFactory.ExecuteScalar(sql, null, new List<SqlParameter> { param });

            // Counts FileItem rows with the given GUID and maps the count to a flag: 0 gives
            // false, and 1 or more gives true.
            return (0 >= r ? false : true);
        }
        #endregion

        /// <summary>
        /// Gets the file items.
        /// </summary>
        /// <param name="claimId">The claim identifier.</param>
        internal DataSet GetFileItemsClaimMessage(int claimId)
        {
            List<SqlParameter> spParamList = new List<SqlParameter>();
            spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId.ToString()));
            // Joins each file item's content and metadata with its claim-message row, which holds
            // the request ID, status, dates, error code and file description fields. This gives
            // one row per file attached to the claim.
            const string sp = "SELECT " +
                "FileTitle, FileType, FileItem, FileCreationDate, Comments, " +
                "RequestID, FileItem_FileItemGUID, SeClaimMessage_SeClaimMessageID, Status, RegDate, SubmittedDate, ErrorCode, ResponseDate, " +
                "FileDescription_Id, FileDescriptionPeriodStart, FileDescriptionPeriodEnd, FileDescriptionDate, FileName " +
                "FROM FileItem " +
                "INNER JOIN SeClaimMessageFileItems ON FileItem.FileItemGUID = SeClaimMessageFileItems.FileItem_FileItemGUID " +
                "WHERE SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
            return DatabaseFactory.ExecuteDataSet(sp, null, spParamList);
        }

        /// <summary>
        /// Gets the claim message files information.
        /// </summary>
        /// <param name="claimId">The claim identifier.</param>
        internal DataSet GetClaimMessageFilesInformation(int claimId)
        {
            try
            {
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@SeClaimMessageID", claimId.ToString()));
                // Reads only the status columns, sorted by Status ascending and then, within one
                // status, newest RegDate first.
                const string sp = "SELECT " +
                    " Status, RegDate, ErrorCode" +
                    " FROM SeClaimMessageFileItems" +
                    " WHERE SeClaimMessage_SeClaimMessageID = @SeClaimMessageID" +
                    " ORDER BY Status,RegDate DESC";
                return DatabaseFactory.ExecuteDataSet(sp, null, spParamList);
            }
            catch (Exception ex)
            {
                // On any failure the message goes to the console and null is returned, so callers
                // must check for null before using the DataSet.
                Console.WriteLine(ex.Message);
                return null;
            }
        }

        #endregion

        #region Save

        #region SaveFiles

        /// <summary>
        /// Saves the file item claim.
        /// </summary>
        /// <param name="guid">The unique identifier.</param>
        /// <param name="guidFileItem">The unique file item identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="status">The status.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void SaveFileItemClaim(Guid guid, Guid guidFileItem, int claimId, int status, SqlTransaction sqlTrans)
        {
            try
            {
                // Inserts one row linking a file item to a claim message, with its request ID and
                // status. The row's other columns, such as RegDate and ErrorCode, are not supplied
                // here.
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@RequestID", guid));
                spParamList.Add(new SqlParameter("@FileItem_FileItemGUID", guidFileItem.ToString()));
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId.ToString()));
                spParamList.Add(new SqlParameter("@Status", status.ToString()));
                const string sp = "INSERT INTO SeClaimMessageFileItems (" +
                    "RequestID, FileItem_FileItemGUID, SeClaimMessage_SeClaimMessageID, Status) " +
                    "VALUES (@RequestID, @FileItem_FileItemGUID, @SeClaimMessage_SeClaimMessageID, @Status)";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
                // Commits the caller's transaction, so every earlier command on it is committed as
                // well and the transaction cannot be used again after this returns.
                sqlTrans.Commit();
            }
            catch (Exception ex)
            {
                // On failure the whole transaction is rolled back and the exception is thrown on
                // to the caller.
                sqlTrans.Rollback();
                throw ex;
            }
        }

        /// <summary>
        /// Updates the file item claim.
        /// </summary>
        /// <param name="guid">The unique identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="status">The status.</param>
        /// <param name="errorCode">The error code.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void UpdateFileItemClaim(Guid guid, int claimId, int status, int errorCode, SqlTransaction sqlTrans)
        {
            try
            {
                // Sets the status and error code on rows matching both the request ID and the
                // claim, and stamps RegDate with the database server's clock. It neither commits
                // nor rolls back, which is left to the caller.
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@RequestID", guid));
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId));
                spParamList.Add(new SqlParameter("@Status", status));
                spParamList.Add(new SqlParameter("@ErrorCode", errorCode));
                const string sp = "UPDATE SeClaimMessageFileItems SET Status = @Status, RegDate = GETDATE(), ErrorCode = @ErrorCode" +
                    " WHERE RequestID = @RequestID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
            }
            catch (Exception ex)
            {
                // Errors are printed to the console and not rethrown, and the transaction is left
                // for the caller to finish.
                Console.WriteLine(ex.Message);
            }
        }

        /// <summary>
        /// Updates the file item claim.
        /// </summary>
        /// <param name="guid">The unique identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="errorCode">The error code.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void UpdateFileItemClaim(Guid guid, int claimId, int errorCode, SqlTransaction sqlTrans)
        {
            try
            {
                // Matches rows the same way as the overload above, but changes only RegDate and
                // ErrorCode, so Status keeps its current value.
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@RequestID", guid));
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId));
                spParamList.Add(new SqlParameter("@ErrorCode", errorCode));
                const string sp = "UPDATE SeClaimMessageFileItems SET RegDate = GETDATE(), ErrorCode = @ErrorCode" +
                    " WHERE RequestID = @RequestID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }
        }

        /// <summary>
        /// Updates the file item claim.
        /// </summary>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="status">The status.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void UpdateFileItemClaim(int claimId, int status, SqlTransaction sqlTrans)
        {
            try
            {
                // Sets one status on every file row of the claim, whatever its request ID or file
                // item, then commits the caller's transaction.
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId));
                spParamList.Add(new SqlParameter("@Status", status.ToString()));
                const string sp = "UPDATE SeClaimMessageFileItems SET Status = @Status " +
                    "WHERE SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
                sqlTrans.Commit();
            }
            catch (Exception ex)
            {
                // A failure rolls the transaction back but is only printed, so the caller gets no
                // exception and cannot assume the status changed.
                sqlTrans.Rollback();
                Console.WriteLine(ex.Message);
            }
        }

        /// <summary>
        /// Updates the file item claim.
        /// </summary>
        /// <param name="receiptGuid">The receipt unique identifier.</param>
        /// <param name="guid">The unique identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="status">The status.</param>
        /// <param name="errorCode">The error code.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void UpdateFileItemClaim(Guid receiptGuid, Guid guid, int claimId, int status, int errorCode, SqlTransaction sqlTrans)
        {
            try
            {
                // Unlike the other overloads, this one matches rows by file item GUID and claim
                // and overwrites the request ID with receiptGuid, which ties a new request to an
                // existing file row.
                List<SqlParameter> spParamList = new List<SqlParameter>();
                spParamList.Add(new SqlParameter("@RequestID", receiptGuid));
                spParamList.Add(new SqlParameter("@FileItem_FileItemGUID", guid));
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId));
                spParamList.Add(new SqlParameter("@Status", status));
                spParamList.Add(new SqlParameter("@ErrorCode", errorCode));
                // SubmittedDate comes from this machine's clock, while RegDate in the statement
                // uses the database server's GETDATE(), so the two values differ whenever the
                // clocks differ.
                spParamList.Add(new SqlParameter("@SubmittedDate", DateTime.Now));
                const string sp = "UPDATE SeClaimMessageFileItems SET RequestID = @RequestID, Status = @Status, RegDate = GETDATE(), ErrorCode = @ErrorCode, SubmittedDate=@SubmittedDate WHERE FileItem_FileItemGUID = @FileItem_FileItemGUID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                // A SqlTransaction that has been committed or rolled back has a null Connection. A
                // finished or missing transaction therefore makes the update run on its own
                // without one.
                if (sqlTrans != null && sqlTrans.Connection != null)
                {
                    DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
                }
                else
                {
                    DatabaseFactory.ExecuteNonQueryNoTrans(sp, spParamList);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }
        }

        /// <summary>
        /// Updates the file item status.
        /// </summary>
        /// <param name="fileItemGuid">The file item unique identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="status">The status.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void UpdateFileItemStatus(Guid fileItemGuid, int claimId, int status, SqlTransaction sqlTrans)
        {
            // Changes only the status of one file's row within one claim. Unlike most writers here
            // it catches nothing, so failures reach the caller.
            var spParamList = new List<SqlParameter> {
                new SqlParameter("@FileItem_FileItemGUID", fileItemGuid),
                new SqlParameter("@Status", status),
                new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId)
            };
            const string sp = "UPDATE SeClaimMessageFileItems SET Status = @Status WHERE FileItem_FileItemGUID = @FileItem_FileItemGUID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
            // Uses the same fallback as above: without a live transaction the update runs on its
            // own.
            if (sqlTrans != null && sqlTrans.Connection != null)
            {
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
            }
            else
            {
                DatabaseFactory.ExecuteNonQueryNoTrans(sp, spParamList);
            }
        }

        /// <summary>
        /// Registers the file item response.
        /// </summary>
        /// <param name="receiptGuid">The receipt unique identifier.</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="errorCode">The error code.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void RegisterFileItemResponse(Guid receiptGuid, int claimId, int errorCode, SqlTransaction sqlTrans)
        {
            try
            {
                List<SqlParameter> spParamList = new List<SqlParameter>();
                // Records that a response arrived: ResponseDate is set from the server clock and
                // the error code is stored, on rows matching the request ID and claim.
                spParamList.Add(new SqlParameter("@RequestID", receiptGuid));
                spParamList.Add(new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId));
                spParamList.Add(new SqlParameter("@ErrorCode", errorCode));
                const string sp = "UPDATE SeClaimMessageFileItems SET ResponseDate = GETDATE(), ErrorCode = @ErrorCode" +
                    " WHERE RequestID = @RequestID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }
        }

        /// <summary>
        /// Registers the file item response.
        /// </summary>
        /// <param name="requestGuid">The request unique identifier</param>
        /// <param name="claimId">The claim identifier.</param>
        /// <param name="errorCode">The error code.</param>
        /// <param name="sqlTrans">The SQL transaction.</param>
        internal void RegisterFileItemResponse(Guid requestGuid, int claimId, int status, int errorCode, SqlTransaction sqlTrans)
        {
            try
            {
                // Works like the overload above, but the response also sets the row's status.
                var spParamList = new List<SqlParameter> {
                    new SqlParameter("@RequestID", requestGuid),
                    new SqlParameter("@SeClaimMessage_SeClaimMessageID", claimId),
                    new SqlParameter("@ErrorCode", errorCode),
                    new SqlParameter("@Status", status)
                };
                const string sp = "UPDATE SeClaimMessageFileItems SET ResponseDate = GETDATE(), ErrorCode = @ErrorCode, Status = @Status" +
                    " WHERE RequestID = @RequestID AND SeClaimMessage_SeClaimMessageID = @SeClaimMessage_SeClaimMessageID";
                DatabaseFactory.ExecuteDataSet(sp, sqlTrans, spParamList);
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }
        }

        #endregion

        #region SaveClaimMessageFiles

        /// <summary>
        /// Saves edited file description fields of claim-message file rows from a changed DataSet.
        /// It fills the command fields inherited from OPUSModifier and then calls SaveData. Those
        /// fields are shared instance state, so they are set afresh here before every save.
        /// </summary>
        internal DataSet UpdateFileItemsClaimMessages(DataSet dsChanges)
        {
            updateParams = new SqlParameter[6];

            // Each parameter takes its value from the DataRow column named in its last argument,
            // so the DataSet must carry these six columns under these names.
            updateParams[0] = new SqlParameter("@FileItem_FileItemGUID", SqlDbType.UniqueIdentifier, 4, "FileItem_FileItemGUID");
            updateParams[1] = new SqlParameter("@FileDescription_Id", SqlDbType.Int, 4, "FileDescription_Id");
            updateParams[2] = new SqlParameter("@FileDescriptionPeriodStart", SqlDbType.DateTime, 8, "FileDescriptionPeriodStart");
            updateParams[3] = new SqlParameter("@FileDescriptionPeriodEnd", SqlDbType.DateTime, 8, "FileDescriptionPeriodEnd");
            updateParams[4] = new SqlParameter("@FileDescriptionDate", SqlDbType.DateTime, 8, "FileDescriptionDate");
            updateParams[5] = new SqlParameter("@FileName", SqlDbType.NVarChar, 160, "FileName");

            // Only the update command is given SQL text; the insert and delete texts are left
            // empty.
            InsertString = "";

            UpdateString = "UPDATE SeClaimMessageFileItems SET ";
            UpdateString += "FileDescription_Id = @FileDescription_Id, FileDescriptionPeriodStart = @FileDescriptionPeriodStart, FileDescriptionPeriodEnd = @FileDescriptionPeriodEnd, ";
            UpdateString += "FileDescriptionDate = @FileDescriptionDate, FileName = @FileName ";
            // Rows are matched on file item GUID alone. If one file is attached to several claim
            // messages, every one of those rows receives the same description values.
            UpdateString += "WHERE FileItem_FileItemGUID = @FileItem_FileItemGUID; ";


            DeleteString = "";

            CmdType = CommandType.Text;

            SourceTable = "";

            SaveData(dsChanges, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Returns the same DataSet instance that was passed in, not a new one.
            return dsChanges;
        }

        #endregion

        #endregion
    }
}
