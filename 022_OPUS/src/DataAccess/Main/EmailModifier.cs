/*
 * Writes e-mail history and its related rows to the database. SaveEmail saves four tables of the
 * given DataSet in turn through the inherited SaveData. Before each call it sets the shared
 * insertParams, InsertString, DeleteString, UpdateString, CmdType and SourceTable members that
 * SaveData then uses. The other methods send one parameterized batch each through
 * DatabaseFactory.ExecuteNonQuery. SetEmailAsSent records a send time and status,
 * DeleteEmailHistory removes an email with its links and attachment files, and
 * UpdateEmailAfterDeleteOfBooking flags and updates the emails linked to a booking.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
    public class EmailModifier : OPUSModifier
    {
        public EmailModifier()
        { }

        /// <summary>
        /// Saves email to DB
        /// </summary>
        /// <param name="dataSet">Contains all email information which are to be updated</param>
        public virtual DataSet SaveEmail(DataSet dataSet)
        {
            // Insert parameters for Email
            insertParams = new SqlParameter[15];
            // Each parameter binds to the DataRow column named in its last argument, so rows of
            // the EmailHistory table must carry these column names.
            insertParams[0] = new SqlParameter("@Priority", SqlDbType.Bit, 1, "Priority");
            insertParams[1] = new SqlParameter("@Type", SqlDbType.Int, 4, "Type");
            insertParams[2] = new SqlParameter("@ReceiverTo", SqlDbType.NVarChar, 50, "ReceiverTo");
            insertParams[3] = new SqlParameter("@ReceiverCc", SqlDbType.NVarChar, 50, "ReceiverCc");
            insertParams[4] = new SqlParameter("@ReceiverBcc", SqlDbType.NVarChar, 50, "ReceiverBcc");
            insertParams[5] = new SqlParameter("@Sender", SqlDbType.NVarChar, 50, "Sender");
            insertParams[6] = new SqlParameter("@Subject", SqlDbType.NVarChar, 50, "Subject");
            // Size 0 leaves the length to be taken from the value, so message text is not cut to a
            // fixed size.
            insertParams[7] = new SqlParameter("@Message", SqlDbType.NVarChar, 0, "Message");
            insertParams[8] = new SqlParameter("@Created", SqlDbType.DateTime, 4, "Created");
            insertParams[9] = new SqlParameter("@Sent", SqlDbType.DateTime, 4, "Sent");
            insertParams[10] = new SqlParameter("@Status", SqlDbType.Int, 4, "Status");
            insertParams[11] = new SqlParameter("@Customer_ID", SqlDbType.Int, 4, "Customer_ID");
            insertParams[12] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[13] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            insertParams[14] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");

            InsertString = "INSERT INTO EmailHistory (Priority, Type, ReceiverTo, ReceiverCc, ReceiverBcc, Sender, Subject, Message, Created, Sent, Status, Customer_ID, Business_ID, Employee_ID, User_ID) ";
            InsertString += "VALUES (@Priority, @Type, @ReceiverTo, @ReceiverCc, @ReceiverBcc, @Sender, @Subject, @Message, @Created, @Sent, @Status, @Customer_ID, @Business_ID, @Employee_ID, @User_ID); ";
            // The trailing SELECT reads back the row just inserted, found by @@Identity. With a
            // FirstReturnedRecord row source, the generated ID is copied into the saved DataRow.
            InsertString += "SELECT ID, Priority, Type, ReceiverTo, ReceiverCc, ReceiverBcc, Sender, Subject, Message, Created, Sent, Status, Customer_ID, Business_ID, Employee_ID, User_ID FROM EmailHistory WHERE ID = @@Identity; ";
            
            // Only inserts are configured. Clearing these keeps commands set by an earlier save
            // from being used for this table.
            DeleteString = "";
            UpdateString = "";

            CmdType = CommandType.Text;

            SourceTable = "EmailHistory";
            // The email is saved before the link and file tables, so EmailHistory rows exist
            // before rows that refer to them are inserted.
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Insert parameters for lnkEmailHistoryBooking
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@Booking_ID", SqlDbType.Int, 4, "Booking_ID");
            insertParams[1] = new SqlParameter("@EmailHistory_ID", SqlDbType.Int, 4, "EmailHistory_ID");

            InsertString = "INSERT INTO lnkEmailHistoryBooking (Booking_ID, EmailHistory_ID) ";
            InsertString += "VALUES (@Booking_ID, @EmailHistory_ID); ";

            DeleteString = "";
            UpdateString = "";

            CmdType = CommandType.Text;

            // Link rows must already hold Booking_ID and EmailHistory_ID values, since both are
            // bound directly from their columns.
            SourceTable = "lnkEmailHistoryBooking";
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Insert parameters for Attachment
            insertParams = new SqlParameter[6];
            insertParams[0] = new SqlParameter("@FileTitle", SqlDbType.VarChar, 50, "FileTitle");
            insertParams[1] = new SqlParameter("@FileType", SqlDbType.VarChar, 5, "FileType");
            insertParams[2] = new SqlParameter("@FileAuthor", SqlDbType.VarChar, 50, "FileAuthor");
            insertParams[3] = new SqlParameter("@FileCreationDate", SqlDbType.SmallDateTime, 4, "FileCreationDate");
            insertParams[4] = new SqlParameter("@Comments", SqlDbType.VarChar, 2000, "Comments");
            // The file content comes from the Attachment column, while the database column is
            // FileItem. Size -1 lets the binary value be of any length, as with varbinary(max).
            insertParams[5] = new SqlParameter("@FileItem", SqlDbType.VarBinary, -1, "Attachment");

            InsertString = "INSERT INTO FileItem (FileTitle, FileType, FileAuthor, FileCreationDate, Comments, FileItem) ";
            // OUTPUT returns the GUID that the database generates for the file, and it is read
            // back into the Attachments row as its first returned record.
            InsertString += "OUTPUT inserted.FileItemGUID ";
            InsertString += "VALUES (@FileTitle, @FileType, @FileAuthor, @FileCreationDate, @Comments, @FileItem); ";

            DeleteString = "";
            UpdateString = "";

            CmdType = CommandType.Text;

            SourceTable = "Attachments";
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Insert parameters for lnkEmailHistoryFileItem
            insertParams = new SqlParameter[2];
            // Each link row pairs a file GUID with an email ID, so the file and email rows have to
            // be saved, and these values known, before this last step.
            insertParams[0] = new SqlParameter("@FileItem_GUID", SqlDbType.UniqueIdentifier, 16, "FileItem_GUID");
            insertParams[1] = new SqlParameter("@EmailHistory_ID", SqlDbType.Int, 4, "EmailHistory_ID");

            InsertString = "INSERT INTO lnkEmailHistoryFileItem (FileItem_GUID, EmailHistory_ID) ";
            InsertString += "VALUES (@FileItem_GUID, @EmailHistory_ID)";

            DeleteString = "";
            UpdateString = "";

            CmdType = CommandType.Text;

            SourceTable = "lnkEmailHistoryFileItem";
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // return the saved dataset
            return dataSet;
        }

        /// <summary>
        /// Sets the e-mail status to 'Sent' and the e-mail Sent time to 'sent'
        /// </summary>
        /// <param name="id">ID which email's to be set as sent</param>
        /// <param name="sent">the time when the email was sent</param>
        public virtual void SetEmailAsSent(int id, DateTime sent, int status)
        {
            // initialization
            string updateString = "UPDATE EmailHistory SET Sent = @Sent, Status = @Status WHERE ID = @ID ";
            List<SqlParameter> paramList = new List<SqlParameter>();

            // The status is written as given and replaces the stored value, unlike the bitwise
            // update used after a booking is deleted.
            paramList.Add(new SqlParameter("@ID", id));
            paramList.Add(new SqlParameter("@Sent", sent));
            paramList.Add(new SqlParameter("@Status", status));

            // update e-mail info to database
            DatabaseFactory.ExecuteNonQuery(updateString, null, paramList, 30);
        }

        /// <summary>
        /// Delete email with ID = 'emailId' from the database
        /// </summary>
        /// <param name="emailId">ID of the email which is to be deleted</param>
        public virtual void DeleteEmailHistory(int emailId)
        {
            var deleteStatement = new StringBuilder();
            // The file GUIDs are copied into a table variable first, because once the link rows
            // are deleted the email's files could no longer be found.
            deleteStatement.AppendLine("DECLARE @FileItemGUIDs TABLE (FileItemGUID UNIQUEIDENTIFIER);");
            deleteStatement.AppendLine("INSERT INTO @FileItemGUIDs SELECT FileItem_GUID FROM lnkEmailHistoryFileItem WHERE EmailHistory_ID = @ID;");
            // Link rows are removed before the file and email rows they point to, so no link is
            // left referring to a deleted row.
            deleteStatement.AppendLine("DELETE FROM lnkEmailHistoryFileItem WHERE EmailHistory_ID = @ID;");
            deleteStatement.AppendLine("DELETE FROM FileItem WHERE FileItemGUID IN (SELECT FileItemGUID FROM @FileItemGUIDs);");
            deleteStatement.AppendLine("DELETE FROM lnkEmailHistoryBooking WHERE EmailHistory_ID = @ID;");
            deleteStatement.AppendLine("DELETE FROM EmailHistory WHERE ID = @ID;");

            List<SqlParameter> paramList = new List<SqlParameter>();

            paramList.Add(new SqlParameter("@ID", emailId));

            // delete e-mail info from database
            DatabaseFactory.ExecuteNonQuery(deleteStatement.ToString(), null, paramList, 30);
        }

        /// <summary>
        /// Sets the e-mail status to 'IgnoreDueToBookingCancellation' resp. 'IgnoreDueToBookingRescheduling' when booking had been deleted
        /// and updates the start date of the booking when e-mail had been sent for a booking, i.e. removes the link to the dleted booking
        /// </summary>
        /// <param name="deletedBookingId">ID of the deleted booking</param>
        public void UpdateEmailAfterDeleteOfBooking(long deletedBookingId, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false)
        {
            // The chosen value is ORed into Status below, which keeps flags already set. A stored
            // 1 combined with 4 becomes 5, and applying the same value twice changes nothing.
            int status = 2;
            if (bookingWasRescheduled)
                status = 4;

            var updateStatement = new StringBuilder();
            // Every email linked to the booking is updated. If there is no link, the updates
            // match no row.
            updateStatement.AppendLine("DECLARE @EmailHistoryIDs TABLE (ID INT);");
            updateStatement.AppendLine("INSERT INTO @EmailHistoryIDs SELECT EmailHistory_ID FROM lnkEmailHistoryBooking WHERE Booking_ID = @BookingID;");
            updateStatement.AppendLine("UPDATE EmailHistory SET Status = (Status | @Status) WHERE ID IN (SELECT ID FROM @EmailHistoryIDs); ");
            if (permanentDeleteOfBooking)
            {
                // The email IDs are read before this delete, so unlinking the booking does not stop
                // the updates that follow.
                updateStatement.AppendLine("DELETE FROM lnkEmailHistoryBooking WHERE Booking_ID = @BookingID;");
            }
            // Copies the booking's start into emails that have none yet, so the date is kept once
            // the link is gone. If the booking row no longer exists, the subquery gives NULL and
            // BookingStart stays NULL.
            updateStatement.AppendLine("UPDATE EmailHistory SET BookingStart = (SELECT Start FROM Booking WHERE BookingID = @BookingID) ");
            updateStatement.AppendLine("  WHERE ID IN (SELECT ID FROM @EmailHistoryIDs) AND BookingStart IS NULL; ");

            List<SqlParameter> paramList = new List<SqlParameter>();

            paramList.Add(new SqlParameter("@Status", status));
            paramList.Add(new SqlParameter("@BookingID", deletedBookingId));

            DatabaseFactory.ExecuteNonQuery(updateStatement.ToString(), null, paramList, 30);
        }
    }
}
