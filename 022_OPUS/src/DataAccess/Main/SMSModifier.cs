/*
 * Writes SMS data (messages, booking links, replies, per-business settings and message templates)
 * to SQL Server through the inherited OPUSModifier members. Each method first fills shared
 * instance state: the InsertString, UpdateString and DeleteString SQL texts, the insertParams,
 * updateParams and deleteParams arrays, SourceTable and CmdType. It then calls SaveData, either
 * with a DataSet and three UpdateRowSource settings or with no arguments for one-off statements.
 * Some methods leave some of these members unset, so those keep whatever an earlier call on the
 * same instance stored. The booking-related methods walk lnkBookingSMS rows for one booking with a
 * T-SQL cursor.
 */
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main {
    /// <summary>
    /// Each public method is a self-contained save. It sets the inherited SQL texts, parameters,
    /// SourceTable and CmdType, then calls SaveData once, or twice in
    /// DeleteAllFeaturedReminderSMSNotSent.
    /// </summary>
    public class SMSModifier : OPUS.DataAccess.General.OPUSModifier {
        public SMSModifier() { }

        /// <summary>
        /// Saves added and modified SMS rows in updatedDataSet and returns the same DataSet. When
        /// getNewCheckSum is true, each statement also returns a controlsum column holding a
        /// CHECKSUM over the message columns. No delete text is set here.
        /// </summary>
        public DataSet UpdateSMSToSource(DataSet updatedDataSet, bool getNewCheckSum) {
            // Each parameter uses the (name, type, size, sourceColumn) constructor, so its value
            // is read per row from the DataRow column named last. The array order does not have to
            // match the INSERT column order, because the SQL refers to the parameters by name.
            insertParams = new SqlParameter[14];
            insertParams[0] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[1] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            insertParams[2] = new SqlParameter("@Customer_ID", SqlDbType.Int, 4, "Customer_ID");
            insertParams[3] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[4] = new SqlParameter("@SMSText_ID", SqlDbType.Int, 4, "SMSText_ID");
            insertParams[5] = new SqlParameter("@Type", SqlDbType.Int, 4, "Type");
            insertParams[6] = new SqlParameter("@RequiresReply", SqlDbType.TinyInt, 2, "RequiresReply");
            insertParams[7] = new SqlParameter("@Created", SqlDbType.SmallDateTime, 8, "Created");
            insertParams[8] = new SqlParameter("@Receiver", SqlDbType.VarChar, 30, "Receiver");
            insertParams[9] = new SqlParameter("@Sender", SqlDbType.VarChar, 30, "Sender");
            insertParams[10] = new SqlParameter("@Message", SqlDbType.VarChar, 400, "Message");
            insertParams[11] = new SqlParameter("@Status", SqlDbType.Int, 4, "Status");
            insertParams[12] = new SqlParameter("@Scheduled", SqlDbType.SmallDateTime, 8, "Scheduled");
            insertParams[13] = new SqlParameter("@Expire", SqlDbType.SmallDateTime, 8, "Expire");

            // An update binds @SMSID to the row's SMSID column, and only Message, Status,
            // Scheduled and Expire are written. Changes to any other column of an existing SMS row
            // are not saved by this statement.
            updateParams = new SqlParameter[5];
            updateParams[0] = new SqlParameter("@SMSID", SqlDbType.VarChar, 160, "SMSID");
            updateParams[1] = new SqlParameter("@Message", SqlDbType.VarChar, 400, "Message");
            updateParams[2] = new SqlParameter("@Status", SqlDbType.Int, 4, "Status");
            updateParams[3] = new SqlParameter("@Scheduled", SqlDbType.SmallDateTime, 8, "Scheduled");
            updateParams[4] = new SqlParameter("@Expire", SqlDbType.SmallDateTime, 8, "Expire");
           
            // The INSERT column order (Scheduled, Expire and Status before Receiver) differs from
            // the parameter array order. This is harmless because each value is matched by
            // parameter name.
            InsertString =   "INSERT INTO SMS (Business_ID, Employee_ID, Customer_ID, User_ID, SMSText_ID, Type, RequiresReply, Created, Scheduled, Expire, Status, Receiver, Sender, Message)";
            InsertString += " VALUES (@Business_ID, @Employee_ID, @Customer_ID, @User_ID, @SMSText_ID, @Type, @RequiresReply, @Created, @Scheduled, @Expire, @Status, @Receiver, @Sender, @Message) ";
            // @@Identity holds the identity value produced by the INSERT in this same batch. The
            // trailing SELECT therefore returns the row just created, which the
            // FirstReturnedRecord setting can copy back into the DataRow together with its new
            // SMSID.
            if(getNewCheckSum) {
                // The checksum columns here and in the UPDATE branch are the same list in the same
                // order. Keep them identical so controlsum values from inserts and updates can be
                // compared.
                InsertString += "SELECT *, CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, ";
                InsertString += " Received, Status, Receiver, Sender, Message, ReceivedText, ";
                InsertString += " ExternalID, InfoText, MessageLabel, MessageText) as controlsum FROM SMS WHERE SMSID = @@Identity";
            } else {
                InsertString += " SELECT * FROM SMS WHERE SMSID = @@Identity";
            }


            // The trailing SELECT re-reads the updated row by @SMSID, so the DataRow is refreshed
            // with the values the database now holds.
            UpdateString = "UPDATE SMS SET Message = @Message, Status = @Status, Scheduled = @Scheduled, Expire = @Expire WHERE SMSID = @SMSID ";
            if (getNewCheckSum) {
                UpdateString += "SELECT *, CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, ";
                UpdateString += " Received, Status, Receiver, Sender, Message, ReceivedText, ";
                UpdateString += " ExternalID, InfoText, MessageLabel, MessageText) as controlsum FROM SMS WHERE SMSID = @SMSID";
            } else {
                UpdateString += " SELECT * FROM SMS WHERE SMSID = @SMSID";
            }

            // An empty DeleteString gives no delete statement, and deleteParams is left as an
            // earlier call set it.
            DeleteString = "";
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            // The first two row-source settings are FirstReturnedRecord so the trailing SELECTs
            // can refresh the rows. Delete uses None, matching the local names used in
            // UpdateSMSSentToSource.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Updates the receiver mobile of all the customers unsent SMSes, Status=1 is High=Unsend
        /// </summary>
        /// <param name="updatedDataSet">Dataset that holds customer from DB with edited Receiver</param>
        public DataSet UpdateSMSReceiverMobileToSource(DataSet updatedDataSet) {
            // Only updateParams and UpdateString are set here. InsertString, DeleteString and
            // their parameter arrays keep whatever an earlier call on this instance left in them.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@Receiver", SqlDbType.VarChar, 30, "Receiver");
            updateParams[1] = new SqlParameter("@Customer_ID", SqlDbType.Int, 4, "Customer_ID");

            // One modified row can change many SMS rows: every SMS of that Customer_ID whose
            // Status is 1 gets the new Receiver. For example, a customer with three SMS rows at
            // Status 1, 1 and 2 has only the first two rewritten.
            UpdateString = "UPDATE SMS SET Receiver = @Receiver WHERE Customer_ID = @Customer_ID AND Status = 1";
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            // The first setting is None, because the UPDATE here returns no record.
            SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }


        /// <summary>
        /// Inserts booking-to-SMS link rows from updatedDataSet and returns the same DataSet. The
        /// IF NOT EXISTS guard makes a duplicate (Booking_ID, SMS_ID) pair a no-op instead of
        /// adding a second link row.
        /// </summary>
        public DataSet UpdatelnkBookingSMSToSource(DataSet updatedDataSet) {
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@Booking_ID", SqlDbType.Int, 4, "Booking_ID");
            insertParams[1] = new SqlParameter("@SMS_ID", SqlDbType.Int, 4, "SMS_ID");

            // The batch ends without a SELECT, so no record comes back for the FirstReturnedRecord
            // setting to copy into the row.
            InsertString  = "IF NOT EXISTS \n";
            InsertString += "   ( SELECT * FROM lnkBookingSMS WHERE Booking_ID = @Booking_ID AND SMS_ID = @SMS_ID )\n";
            InsertString += "   BEGIN \n";
            InsertString += "       INSERT INTO lnkBookingSMS (Booking_ID, SMS_ID)\n";
            InsertString += "       VALUES (@Booking_ID, @SMS_ID)\n";
            InsertString += "   END \n";


            // Empty update and delete texts mean modified or deleted link rows in the DataSet
            // produce no statement here.
            UpdateString = "";
            DeleteString = "";
            SourceTable = "lnkBookingSMS";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Only deletes are configured. Each deleted row of the DataSet's SMSSent table removes the
        /// SMS with that id together with its booking links. Insert and update texts are set empty,
        /// and the row-source settings are held in named locals before being passed to SaveData.
        /// </summary>
        public DataSet UpdateSMSSentToSource(DataSet updatedDataSet)
        {
            UpdateRowSource insertRowSource = UpdateRowSource.FirstReturnedRecord;
            InsertString = string.Empty;

            UpdateRowSource updateRowSource = UpdateRowSource.FirstReturnedRecord;
            UpdateString = string.Empty;

            UpdateRowSource deleteRowSource = UpdateRowSource.None;

            // The ten-argument constructor binds @SMSID to the SMSSentID column, using its Current
            // row version, with precision 10 and scale 0. It is not bound to a column named SMSID.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SMSID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((byte)(10)), ((byte)(0)), "SMSSentID", DataRowVersion.Current, "");

            // Both statements run as one batch. The link rows pointing at the SMS are removed
            // before the SMS row itself.
            DeleteString = "delete from [lnkBookingSMS] where [SMS_ID] = @SMSID;\n";
            DeleteString += "delete from [SMS] where [SMSID] = @SMSID";

            // SourceTable names the DataSet table whose rows are processed ("SMSSent"), even
            // though the SQL acts on SMS and lnkBookingSMS.
            SourceTable = "SMSSent";
            CmdType = CommandType.Text;
            try
            {
                this.SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
            }
            catch (SqlException sqlEx)
            {
                throw sqlEx;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Saves SMSReply rows. Updates write only ReadByUser and Status, deletes remove the row by
        /// SMSReplyID, and no insert text is set.
        /// </summary>
        public DataSet UpdateSMSReplyToSource(DataSet updatedDataSet)
        {
            UpdateRowSource insertRowSource = UpdateRowSource.FirstReturnedRecord;
            InsertString = string.Empty;

            UpdateRowSource updateRowSource = UpdateRowSource.FirstReturnedRecord;
            // @Status is declared SmallInt here, whereas the SMS table's Status parameters
            // elsewhere in this class are Int.
            updateParams = new SqlParameter[3];

            updateParams[0] = new SqlParameter("@SMSReplyID", SqlDbType.Int, 4, "SMSReplyID");
            updateParams[1] = new SqlParameter("@ReadByUser", SqlDbType.Bit, 1, "ReadByUser");
            updateParams[2] = new SqlParameter("@Status", SqlDbType.SmallInt, 2, "Status");

            // The UPDATE returns no record, so the FirstReturnedRecord setting has nothing to copy
            // back into the row.
            UpdateString = "update SMSReply\n";
            UpdateString += "set ReadByUser = @ReadByUser, Status = @Status\n";
            UpdateString += "where SMSReplyID = @SMSReplyID";


            UpdateRowSource deleteRowSource = UpdateRowSource.None;

            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SMSReplyID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((byte)(10)), ((byte)(0)), "SMSReplyID", DataRowVersion.Current, "");

            // The delete touches only SMSReply. No link table is cleaned up for replies here.
            DeleteString = "delete from [SMSReply]\n" ;
            DeleteString += "where [SMSReplyID] = @SMSReplyID";

            SourceTable = "SMSReply";
            CmdType = CommandType.Text;
            try
            {
                this.SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
            }
            catch (SqlException sqlEx)
            {
                throw sqlEx;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// controlling the logic of deleting the SMS order when we are not allowed to totally delete the order
        /// (which would make us unable to enlarge the order if the booking was rescheduled)
        /// 
        /// This will delete the SMS linked to the booking, keeping those with status 2 or 4 when doNotDeleteSentOrAnsweredSMS is set
        /// </summary>
        /// <param name="bookingID">BookingID of the deleted booking</param>        
        public void DeleteSMSByBookingIDToSource(long bookingID, bool doNotDeleteSentOrAnsweredSMS) {
            // Deletes the SMS rows linked to bookingID, and their link rows, with one cursor batch
            // run through the parameterless SaveData. Insert and update texts are blanked so that
            // only the delete text applies.
            InsertString = "";
            UpdateString = "";
            // Both branches build the same cursor and differ only in the two DELETE statements
            // inside the loop.
            if (doNotDeleteSentOrAnsweredSMS) {
                string deleteString = "";
                deleteString += "DECLARE @SMS_ID int\n";
                deleteString += "\n";
                deleteString += "DECLARE smsCursor CURSOR FOR\n";
                // bookingID is a long, so its ToString output is plain digits placed directly into
                // the SQL text. The cursor reads every SMS_ID linked to that booking.
                deleteString += "SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = " + bookingID.ToString() + "\n";
                deleteString += "\n";
                deleteString += "\n";
                deleteString += "OPEN smsCursor\n";
                deleteString += "	FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
                // If the first fetch finds no link rows, the loop body is skipped and the batch
                // only closes and deallocates the cursor.
                deleteString += "	if(@@FETCH_STATUS = 0)\n";
                deleteString += "	BEGIN	\n";
                deleteString += "	WHILE (@@FETCH_STATUS = 0)\n";
                deleteString += "	BEGIN\n";
                // The subquery removes the link only when that SMS will itself be deleted. A link
                // to an SMS with status 2 or 4 stays, so kept messages remain attached to the
                // booking.
                deleteString += "		DELETE lnkBookingSMS WHERE SMS_ID IN (SELECT SMSID FROM SMS where status <> 2 and status <> 4 AND SMSID = @SMS_ID) AND SMS_ID = @SMS_ID\n";
                // Example: a booking linked to SMS 10 with status 1 and SMS 11 with status 2. SMS
                // 10 and its link are deleted, and SMS 11 and its link are kept.
                deleteString += "		DELETE SMS WHERE status <> 2 and status <> 4 AND SMSID = @SMS_ID\n";
                deleteString += "		FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
                deleteString += "	END\n";
                deleteString += "	END\n";
                deleteString += "CLOSE smsCursor\n";
                deleteString += "DEALLOCATE smsCursor\n";
                DeleteString = deleteString;
            }
            else {
                string deleteString = "";
                deleteString += "DECLARE @SMS_ID int\n";
                deleteString += "\n";
                deleteString += "DECLARE smsCursor CURSOR FOR\n";
                deleteString += "SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = " + bookingID.ToString() + "\n";
                deleteString += "\n";
                deleteString += "\n";
                deleteString += "OPEN smsCursor\n";
                deleteString += "	FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
                deleteString += "	if(@@FETCH_STATUS = 0)\n";
                deleteString += "	BEGIN	\n";
                deleteString += "	WHILE (@@FETCH_STATUS = 0)\n";
                deleteString += "	BEGIN\n";
                // Without the status filter, every linked SMS is removed whatever its status, and
                // its link goes first.
                deleteString += "		DELETE lnkBookingSMS WHERE SMS_ID = @SMS_ID\n";
                deleteString += "		DELETE SMS WHERE SMSID = @SMS_ID\n";
                deleteString += "		FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
                deleteString += "	END\n";
                deleteString += "	END\n";
                deleteString += "CLOSE smsCursor\n";
                deleteString += "DEALLOCATE smsCursor\n";
                DeleteString = deleteString;
            }
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            // The parameterless SaveData runs the configured DeleteString. Nothing here passes a
            // DataSet.
            SaveData();
        }

        /// <summary>
        /// controlling the logic of deleting the SMS order when we are deleting the order,
        /// we want to give the SMS order a new status depending on the current status
        /// Read, unreplied -> Delete SMS and set status to Booking Deleted
        /// Unread, unreplied -> Set status to Booking Deleted (BookingRescheduled = false)
        /// Read/unread, replied -> Set status to Booking Deleted (BookingRescheduled = false)
        /// </summary>
        /// <param name="bookingID">BookingID of the deleted booking</param>        
        /// <param name="permanentDeleteOfBooking">Deleted booking is read=status 0 or unread=status 1 AND has not been replied (status 2 or status 4)</param>        
        /// <param name="bookingWasRescheduled">Was booking rescheduled? Used to determine the new status of the sent sms, if it is unchanged (status=2 or status=4)</param>        
        public void UpdateSMSAfterDeleteOfBooking(long bookingID, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false) {
            // Builds one cursor batch over the SMS rows linked to bookingID and places it in
            // DeleteString, even though it mainly issues UPDATEs. UpdateString is blanked.
            InsertString = "";
            UpdateString = "";
            string deleteString = "";
            deleteString += "DECLARE @SMS_ID int\n";
            deleteString += "\n";
            deleteString += "DECLARE smsCursor CURSOR FOR\n";
            // The same bookingID digits feed both the cursor query and the Booking.Start lookup
            // below.
            deleteString += "SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = " + bookingID.ToString() + "\n";
            deleteString += "\n";
            deleteString += "\n";
            deleteString += "OPEN smsCursor\n";
            deleteString += "	FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
            deleteString += "	if(@@FETCH_STATUS = 0)\n";
            deleteString += "	BEGIN	\n";
            deleteString += "	WHILE (@@FETCH_STATUS = 0)\n";
            deleteString += "	BEGIN\n";
            // When permanentDeleteOfBooking is true, only the link row is removed. The SMS row
            // itself stays, and the UPDATEs below still find it by @SMS_ID.
            if (permanentDeleteOfBooking) {
                // delete sent SMS, read by customer (or read by user, read by customer), and not replied by customer
                deleteString += "      DELETE lnkBookingSMS WHERE SMS_ID = @SMS_ID\n";
            }

            // SMS: set deleted booking timestamp (when there was no previous deleted booking)
            deleteString += "      UPDATE SMS SET DeletedBooking = (SELECT Start FROM Booking WHERE BookingID = " + bookingID.ToString() + ") WHERE SMSID = @SMS_ID AND DeletedBooking IS NULL \n";

            // The new status is the old status plus 128 when rescheduled, or plus 16 otherwise.
            // For example, Status 2 becomes 130 or 18.
            if (bookingWasRescheduled) {
                deleteString += "      UPDATE SMS SET Status = (CASE \n";
                deleteString += "         WHEN Status = 1 THEN 129 \n";
                deleteString += "         WHEN Status = 2 THEN 130 \n";
                deleteString += "         WHEN Status = 4 THEN 132 \n";
            }
            else {
                // Only statuses 1, 2 and 4 are remapped. A value already moved, such as 17, falls
                // to ELSE and keeps its value, so running this twice does not shift it again.
                deleteString += "      UPDATE SMS SET Status = (CASE \n";
                deleteString += "         WHEN Status = 1 THEN 17 \n";
                deleteString += "         WHEN Status = 2 THEN 18 \n";
                deleteString += "         WHEN Status = 4 THEN 20 \n";
            }
            // The ELSE branch leaves every other status unchanged.
            deleteString += "         ELSE Status END) \n";
            deleteString += "      WHERE SMSID = @SMS_ID \n";
            deleteString += "      FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
            deleteString += "   END\n";
            deleteString += "   END\n";
            deleteString += "CLOSE smsCursor\n";
            deleteString += "DEALLOCATE smsCursor\n";
            // The cursor is closed and deallocated inside the same batch, so its name can be
            // declared again by the next call.
            DeleteString = deleteString;
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// controlling the logic of updating original timestamp in sms, deleted booking is unreplied, status =2 or =4
        /// </summary>
        /// <param name="bookingID">BookingID of the deleted booking</param>        
        public void UpdateSMSOriginalBookingTimestamp(long bookingID) {
            // Stamps DeletedBooking with the booking's Start on linked SMS rows whose status is 2
            // or 4. The batch goes into UpdateString, and insert and delete texts are blanked.
            InsertString = "";
            DeleteString = "";
            string updateString = "";
            updateString += "DECLARE @SMS_ID int\n";
            updateString += "\n";
            updateString += "DECLARE smsCursor CURSOR FOR\n";
            updateString += "SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = " + bookingID.ToString() + "\n";
            updateString += "\n";
            updateString += "\n";
            updateString += "OPEN smsCursor\n";
            updateString += "	FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
            updateString += "	if(@@FETCH_STATUS = 0)\n";
            updateString += "	BEGIN	\n";
            updateString += "	WHILE (@@FETCH_STATUS = 0)\n";
            updateString += "	BEGIN\n";
            // AND DeletedBooking IS NULL keeps the first stamped value. If no Booking row matches
            // bookingID, the subquery yields NULL and the column stays NULL.
            updateString += "		UPDATE SMS SET DeletedBooking = (SELECT Start FROM Booking WHERE BookingID = " + bookingID.ToString() + ") WHERE SMSID = @SMS_ID AND DeletedBooking IS NULL AND Status IN (2, 4) \n";
            updateString += "		FETCH NEXT FROM smsCursor INTO @SMS_ID\n";
            updateString += "	END\n";
            updateString += "	END\n";
            updateString += "CLOSE smsCursor\n";
            updateString += "DEALLOCATE smsCursor\n";
            UpdateString = updateString;
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// Delete all featured reminder SMS
        /// </summary>
        /// <param name="patientActorID">Patient to delete SMS from, -1 results in deleting all sms for the given business</param>
        /// <param name="businessID">Business ID given a patientActorID = -1</param>

        public int DeleteAllFeaturedReminderSMSNotSent(int businessID, int patientActorID) {
            // Deletes unexpired SMS rows with Type in (1, 2, 3, 5, 11) and Status in (1, 32) for
            // one business or one customer, links first, then returns the second SaveData result.
            // patientActorID -1 selects the Business_ID filter, and any other value filters on
            // Customer_ID.
            string customerOrBusinessCondition = "";
            deleteParams = new SqlParameter[2];
            // Example: businessID 7 with patientActorID -1 gives "Business_ID = @Business_ID"
            // bound to 7. Passing patientActorID 42 ignores businessID and uses "Customer_ID =
            // @Customer_ID" bound to 42.
            if (patientActorID == -1) {
                deleteParams[0] = new SqlParameter("@Business_ID", businessID);
                customerOrBusinessCondition = "Business_ID = @Business_ID";
            } else {
                deleteParams[0] = new SqlParameter("@Customer_ID", patientActorID);
                customerOrBusinessCondition = "Customer_ID = @Customer_ID";
            }            
            // A single local-clock timestamp is captured once and used by both statements. The
            // link delete and the SMS delete therefore select the same rows with Expire >= now.
            var now = System.DateTime.Now;
            deleteParams[1] = new SqlParameter("@Expire", now);

            InsertString = "";
            UpdateString = "";
            // The filter text joined in is one of two fixed strings; the ids and the time travel
            // as parameters.
            string deleteString = "DELETE lnkBookingSMS WHERE SMS_ID IN (SELECT SMSID FROM SMS WHERE [Type] IN (1, 2, 3, 5, 11) AND [Status] IN (1,32) AND " + customerOrBusinessCondition + " AND Expire >= @Expire )\n";
            DeleteString = deleteString;
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData();

            // A fresh pair of SqlParameter objects is built for the second SaveData instead of
            // reusing the first array's objects. The values match the first call.
            deleteParams = new SqlParameter[2];
            deleteParams[0] = (patientActorID == -1) ? new SqlParameter("@Business_ID", businessID) : new SqlParameter("@Customer_ID", patientActorID);
            deleteParams[1] = new SqlParameter("@Expire", now);

            InsertString = "";
            UpdateString = "";
            // This runs after the link delete, so the links of exactly these SMS rows are already
            // gone.
            deleteString = "DELETE SMS WHERE [Type] IN (1, 2, 3, 5, 11) AND [Status] IN (1,32) AND " + customerOrBusinessCondition + " AND Expire >= @Expire \n";
            DeleteString = deleteString;
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            // Only the count from this second statement is returned. The number of link rows
            // removed by the first call is not part of the result.
            return SaveData();
        }

        public void DeleteSMSBySMSID(int smsID) {
            InsertString = "";
            UpdateString = "";
            // Removes the SMS with the given id and its link rows in one batch, links first. The
            // int id is placed into the text as digits.
            DeleteString = "DELETE lnkBookingSMS WHERE SMS_ID = " + smsID.ToString();
            DeleteString += "\n";
            DeleteString += "DELETE SMS WHERE SMSID = " + smsID.ToString();
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// Writes the OpusChrypto value of each modified row back to SMS by SMSID. Insert and
        /// delete texts are blanked, and nothing is returned to the caller.
        /// </summary>
        public void SaveAllSMSWithNewCheckSum(DataSet updatedDataSet) {
            updateParams = new SqlParameter[2];
            // Size 0 is given for the VarBinary parameter, so the size is not fixed by this
            // declaration.
            updateParams[0] = new SqlParameter("@OpusChrypto", SqlDbType.VarBinary, 0, "OpusChrypto");
            updateParams[1] = new SqlParameter("@SMSID", SqlDbType.Int, 4, "SMSID");

            InsertString = "";
            UpdateString = "UPDATE SMS SET OpusChrypto = @OpusChrypto WHERE SMSID = @SMSID";
            DeleteString = "";
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
        }

        /// <summary>
        /// Delete all sms older than two years in order to get more space to the SMS overview page
        /// </summary>
        public void DeleteSMSOlderThan() {
            InsertString = "";
            UpdateString = "";
            // DATEDIFF with "d" counts day boundaries crossed. An SMS created 731 boundaries ago
            // is removed, while one at exactly 730 is kept. The two statements are joined by
            // spaces only, which T-SQL accepts as separate statements, and links go first.
            DeleteString = "DELETE lnkBookingSMS WHERE SMS_ID IN (SELECT SMSID FROM SMS WHERE DateDIFF(\"d\", Created, GetDate()) > 730)" +
                           "    DELETE SMS WHERE DateDIFF(\"d\", Created, GetDate()) > 730";
            SourceTable = "SMS";
            CmdType = CommandType.Text;
            SaveData();
        }

        public DataSet DeleteSMSToSource(DataSet updatedDataSet)
        {            
            return null;
        }
        
        /// <summary>
        /// Saves SMSSettings rows for inserts, updates and deletes and returns the same DataSet.
        /// Being virtual, a subclass may replace it.
        /// </summary>
        public virtual System.Data.DataSet UpdateSMSSettingsToSource(DataSet updatedDataSet) {
            // These 21 insert parameters mirror the 22 update ones minus @SMSSettingsID, which the
            // insert gets from the identity column.
            insertParams = new System.Data.SqlClient.SqlParameter[21];
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@Created", System.Data.SqlDbType.SmallDateTime, 8, "Created");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@UseSMS", System.Data.SqlDbType.TinyInt, 2, "UseSMS");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@SenderID", System.Data.SqlDbType.VarBinary, 16, "SenderID");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@ProcessTime", System.Data.SqlDbType.DateTime, 8, "ProcessTime");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@ProcessResult", System.Data.SqlDbType.VarChar, 50, "ProcessResult");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@NoOfSentSMS", System.Data.SqlDbType.Int, 4, "NoOfSentSMS");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@Blocked", System.Data.SqlDbType.Bit, 1, "Blocked");
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@FromDate", System.Data.SqlDbType.DateTime, 8, "FromDate");
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@GWProcessTime", System.Data.SqlDbType.DateTime, 8, "GWProcessTime");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@GWFailTime", System.Data.SqlDbType.DateTime, 8, "GWFailTime");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@NoOfSMSToSend", System.Data.SqlDbType.Int, 4, "NoOfSMSToSend");
            insertParams[11] = new System.Data.SqlClient.SqlParameter("@HandleSMSReminder", System.Data.SqlDbType.TinyInt, 2, "HandleSMSReminder");
            insertParams[12] = new System.Data.SqlClient.SqlParameter("@DontCountWeekdays", System.Data.SqlDbType.Int, 4, "DontCountWeekdays");
            insertParams[13] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            insertParams[14] = new System.Data.SqlClient.SqlParameter("@LinkMobilityUserName", System.Data.SqlDbType.NVarChar, 50, "LinkMobilityUserName");
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@LinkMobilityServiceId", System.Data.SqlDbType.Int, 4, "LinkMobilityServiceId");
            insertParams[16] = new System.Data.SqlClient.SqlParameter("@LinkMobilityPassword", System.Data.SqlDbType.VarBinary, 0, "LinkMobilityPassword");
            insertParams[17] = new System.Data.SqlClient.SqlParameter("@SMS_SupplierId", System.Data.SqlDbType.SmallInt, 2, "SMS_SupplierId");
            insertParams[18] = new System.Data.SqlClient.SqlParameter("@SMSGuardian1", System.Data.SqlDbType.Bit, 1, "SMSGuardian1");
            insertParams[19] = new System.Data.SqlClient.SqlParameter("@SMSGuardian2", System.Data.SqlDbType.Bit, 1, "SMSGuardian2");
            insertParams[20] = new System.Data.SqlClient.SqlParameter("@MultipleAppointmentReminder", System.Data.SqlDbType.Bit, 1, "MultipleAppointmentReminder");
            
            // @SMSSettingsID is bound to the row's key column and used only in the WHERE clause.
            // Every other settings column, Business_ID included, is overwritten from the row.
            updateParams = new System.Data.SqlClient.SqlParameter[22];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SMSSettingsID", System.Data.SqlDbType.Int, 4, "SMSSettingsID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@Created", System.Data.SqlDbType.SmallDateTime, 8, "Created");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@UseSMS", System.Data.SqlDbType.TinyInt, 2, "UseSMS");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@SenderID", System.Data.SqlDbType.VarBinary, 16, "SenderID");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@ProcessTime", System.Data.SqlDbType.DateTime, 8, "ProcessTime");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@ProcessResult", System.Data.SqlDbType.VarChar, 50, "ProcessResult");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@NoOfSentSMS", System.Data.SqlDbType.Int, 4, "NoOfSentSMS");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@Blocked", System.Data.SqlDbType.Bit, 1, "Blocked");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@FromDate", System.Data.SqlDbType.DateTime, 8, "FromDate");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@GWProcessTime", System.Data.SqlDbType.DateTime, 8, "GWProcessTime");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@GWFailTime", System.Data.SqlDbType.DateTime, 8, "GWFailTime");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@NoOfSMSToSend", System.Data.SqlDbType.Int, 4, "NoOfSMSToSend");
            updateParams[12] = new System.Data.SqlClient.SqlParameter("@HandleSMSReminder", System.Data.SqlDbType.TinyInt, 2, "HandleSMSReminder");
            updateParams[13] = new System.Data.SqlClient.SqlParameter("@DontCountWeekdays", System.Data.SqlDbType.Int, 4, "DontCountWeekdays");
            updateParams[14] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            updateParams[15] = new System.Data.SqlClient.SqlParameter("@LinkMobilityUserName", System.Data.SqlDbType.NVarChar, 50, "LinkMobilityUserName");
            updateParams[16] = new System.Data.SqlClient.SqlParameter("@LinkMobilityServiceId", System.Data.SqlDbType.Int, 4, "LinkMobilityServiceId");
            updateParams[17] = new System.Data.SqlClient.SqlParameter("@LinkMobilityPassword", System.Data.SqlDbType.VarBinary, 0, "LinkMobilityPassword");
            updateParams[18] = new System.Data.SqlClient.SqlParameter("@SMS_SupplierId", System.Data.SqlDbType.SmallInt, 2, "SMS_SupplierId");
            updateParams[19] = new System.Data.SqlClient.SqlParameter("@SMSGuardian1", System.Data.SqlDbType.Bit, 1, "SMSGuardian1");
            updateParams[20] = new System.Data.SqlClient.SqlParameter("@SMSGuardian2", System.Data.SqlDbType.Bit, 1, "SMSGuardian2");
            updateParams[21] = new System.Data.SqlClient.SqlParameter("@MultipleAppointmentReminder", System.Data.SqlDbType.Bit, 1, "MultipleAppointmentReminder");

            // Deletes bind @SMSSettingsID from the same column, yet the delete row-source setting
            // is None, as in the other saves here.
            deleteParams = new System.Data.SqlClient.SqlParameter[1];
            deleteParams[0] = new System.Data.SqlClient.SqlParameter("@SMSSettingsID", System.Data.SqlDbType.Int, 4, "SMSSettingsID");

            InsertString  = "INSERT INTO SMSSettings (Created, UseSMS, SenderID, ProcessTime, ProcessResult, NoOfSentSMS, Blocked, FromDate, GWProcessTime, GWFailTime, NoOfSMSToSend, HandleSMSReminder, DontCountWeekdays, Business_ID, LinkMobilityUserName, LinkMobilityServiceId, LinkMobilityPassword, SMS_SupplierId, SMSGuardian1, SMSGuardian2, MultipleAppointmentReminder) ";
            // The DontCountWeekdays position receives the literal 0, so a new settings row starts
            // at 0 whatever the DataRow holds, and @DontCountWeekdays goes unused in the INSERT.
            // The UPDATE does write the row's value.
            InsertString += "VALUES (@Created, @UseSMS, @SenderID, @ProcessTime, @ProcessResult, @NoOfSentSMS, @Blocked, @FromDate, @GWProcessTime, @GWFailTime, @NoOfSMSToSend, @HandleSMSReminder, 0, @Business_ID, @LinkMobilityUserName, @LinkMobilityServiceId, @LinkMobilityPassword, @SMS_SupplierId, @SMSGuardian1, @SMSGuardian2, @MultipleAppointmentReminder) ";
            // The SELECT by @@IDENTITY returns the new row, including its generated SMSSettingsID,
            // for the FirstReturnedRecord setting.
            InsertString += "SELECT * FROM SMSSettings WHERE SMSSettingsID = @@IDENTITY ";
            UpdateString  = "UPDATE SMSSettings SET Created = @Created, UseSMS = @UseSMS, SenderID = @SenderID, ProcessTime = @ProcessTime, ProcessResult = @ProcessResult, NoOfSentSMS = @NoOfSentSMS, Blocked = @Blocked, FromDate = @FromDate, GWProcessTime = @GWProcessTime, GWFailTime = @GWFailTime, NoOfSMSToSend = @NoOfSMSToSend, HandleSMSReminder = @HandleSMSReminder, DontCountWeekdays = @DontCountWeekdays, Business_ID = @Business_ID, LinkMobilityUserName = @LinkMobilityUserName, LinkMobilityServiceId = @LinkMobilityServiceId, LinkMobilityPassword = @LinkMobilityPassword, SMS_SupplierId = @SMS_SupplierId, SMSGuardian1 = @SMSGuardian1, SMSGuardian2 = @SMSGuardian2, MultipleAppointmentReminder = @MultipleAppointmentReminder";
            UpdateString += " WHERE SMSSettingsID = @SMSSettingsID ";
            DeleteString = "DELETE FROM SMSSettings WHERE SMSSettingsID = @SMSSettingsID";
            SourceTable = "SMSSettings";

            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Inserts and updates SMSText rows and returns the same DataSet. No delete statement is
        /// configured.
        /// </summary>
        public virtual System.Data.DataSet UpdateSMSTextToSource(DataSet updatedDataSet) {
            insertParams = new System.Data.SqlClient.SqlParameter[11];
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@Type", System.Data.SqlDbType.Int, 4, "Type");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.VarChar, 400, "Text");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@Sender", System.Data.SqlDbType.VarChar, 30, "Sender");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@SendWhen", System.Data.SqlDbType.Int, 4, "SendWhen");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@RequiresReply", System.Data.SqlDbType.TinyInt, 2, "RequiresReply");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@UseAsDefault", System.Data.SqlDbType.Bit, 1, "UseAsDefault");
            // SendHoursBeforeAppmt is passed as Decimal with size 9. No precision or scale is set
            // in this constructor.
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@SendHoursBeforeAppmt", System.Data.SqlDbType.Decimal, 9, "SendHoursBeforeAppmt");
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, "InUse");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@Url", System.Data.SqlDbType.NVarChar, 400, "Url");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@Url2", System.Data.SqlDbType.NVarChar, 400, "Url2");

            updateParams = new System.Data.SqlClient.SqlParameter[12];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SMSTextID", System.Data.SqlDbType.Int, 4, "SMSTextID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@Type", System.Data.SqlDbType.Int, 4, "Type");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.VarChar, 400, "Text");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@Sender", System.Data.SqlDbType.VarChar, 30, "Sender");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@SendWhen", System.Data.SqlDbType.Int, 4, "SendWhen");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@RequiresReply", System.Data.SqlDbType.TinyInt, 2, "RequiresReply");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@UseAsDefault", System.Data.SqlDbType.Bit, 1, "UseAsDefault");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@SendHoursBeforeAppmt", System.Data.SqlDbType.Decimal, 9, "SendHoursBeforeAppmt");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, "InUse");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@Url", System.Data.SqlDbType.NVarChar, 400, "Url");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@Url2", System.Data.SqlDbType.NVarChar, 400, "Url2");
            

            InsertString = "INSERT INTO SMSText (Business_ID, Type, Text, Sender, SendWhen, RequiresReply, UseAsDefault, SendHoursBeforeAppmt, InUse, Url, Url2) ";
            InsertString += "VALUES (@Business_ID, @Type, @Text, @Sender, @SendWhen, @RequiresReply, @UseAsDefault, @SendHoursBeforeAppmt, @InUse, @Url, @Url2) ";
            // Only the INSERT returns the stored row. The UPDATE below returns nothing, so the row
            // is not refreshed after an update.
            InsertString += "SELECT * FROM SMSText WHERE SMSTextID = @@IDENTITY ";

            UpdateString = "UPDATE SMSText SET Business_ID = @Business_ID, Type = @Type, Text = @Text, Sender = @Sender, SendWhen = @SendWhen, RequiresReply = @RequiresReply, UseAsDefault = @UseAsDefault, SendHoursBeforeAppmt = @SendHoursBeforeAppmt, InUse = @InUse, Url = @Url, Url2 = @Url2 ";
            UpdateString += "WHERE SMSTextID = @SMSTextID ";

            // Deleted SMSText rows in the DataSet produce no statement, because DeleteString is
            // empty.
            DeleteString = "";
            SourceTable = "SMSText";
            
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Stores the byte array in OpusChrypto of one SMS and returns the SaveData result. The
        /// byte[] value makes the parameter's SqlDbType inferred as VarBinary.
        /// </summary>
        public int AddChryptoToSMS(byte[] chrypto, int smsID)
        {
            updateParams = new SqlParameter[1];
            updateParams[0] = new SqlParameter("@chrypto", chrypto);

            InsertString = "";
            // smsID is an int turned into digits inside the SQL text, while the bytes travel as
            // the @chrypto parameter.
            UpdateString = "Update SMS SET OpusChrypto = @chrypto WHERE SMSID = " + smsID.ToString();
            DeleteString = "";
            SourceTable = "SMS";
            CmdType = CommandType.Text;

            return SaveData();            
        }

        /// <summary>
        /// Same pattern as AddChryptoToSMS, applied to one SMSReply row chosen by smsReplyID.
        /// </summary>
        public int AddChryptoReply(byte[] chrypto, int smsReplyID)
        {
            updateParams = new SqlParameter[1];
            updateParams[0] = new SqlParameter("@chrypto", chrypto);

            InsertString = "";
            UpdateString = "Update SMSReply SET OpusChrypto = @chrypto WHERE SMSReplyID = " + smsReplyID.ToString();

            DeleteString = "";
            SourceTable = "SMSReply";
            CmdType = CommandType.Text;

            return SaveData();
        }

        /// <summary>
        /// Updates the Booking_ID link on a SMS from the old booking to the new booking. The given new booking ID must be the ID of
        /// a previous booking linked to the SMS.
        /// </summary>
        /// <param name="oldBookingID">A BookingID linked to the SMS</param>
        /// <param name="newBookingID">The BookingID of a previous booking linked to the SMS</param>
        public int UpdateSentSMSLinkWithNewBooking(long oldBookingID, long newBookingID) {
            // Moves links from oldBookingID to newBookingID, but only for SMS rows whose Status is
            // 2. It returns the SaveData result.
            InsertString = string.Empty;
            DeleteString = string.Empty;
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@OldBookingID", oldBookingID);
            updateParams[1] = new SqlParameter("@NewBookingID", newBookingID);
            UpdateString = "UPDATE lnkBookingSMS SET Booking_ID = @NewBookingID" + System.Environment.NewLine;
            UpdateString += "WHERE Booking_ID = @OldBookingID" + System.Environment.NewLine;
            // Example: old booking 5 linked to SMS 10 (Status 2) and SMS 11 (Status 1). Only the
            // link to SMS 10 moves to the new booking, and SMS 11 stays on booking 5.
            UpdateString += "AND SMS_ID IN (SELECT SMSID FROM SMS WHERE Status = 2)";
            SourceTable = "lnkBookingSMS";
            CmdType = CommandType.Text;

            return SaveData();
        }

        /// <summary>
        /// Moves every link row of one SMS to newBookingID whatever its status, and returns the
        /// SaveData result. smsID is a long here, unlike the int ids in DeleteSMSBySMSID.
        /// </summary>
        public int RepointScheduledSmsBooking(long smsID, long newBookingID) {
            InsertString = string.Empty;
            DeleteString = string.Empty;
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@SmsID", smsID);
            updateParams[1] = new SqlParameter("@NewBookingID", newBookingID);

            // No booking filter is applied, so if the SMS is linked to several bookings, all of
            // those links end up on newBookingID.
            UpdateString = "UPDATE lnkBookingSMS SET Booking_ID = @NewBookingID" + System.Environment.NewLine;
            UpdateString += "WHERE SMS_ID = @SmsID";
            SourceTable = "lnkBookingSMS";
            CmdType = CommandType.Text;

            return SaveData();
        }
    }
}
