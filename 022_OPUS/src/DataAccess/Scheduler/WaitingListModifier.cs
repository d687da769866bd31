/*
 * Builds SQL for the waiting list and runs it against the database. Each method first sets the
 * inherited InsertString, UpdateString and DeleteString, along with SourceTable, CmdType and any
 * parameter arrays, and then calls SaveData. Because these settings are shared instance state,
 * every method overwrites them completely before it saves, and later calls replace them again.
 * Some methods edit single waiting-list rows: the note, the hidden flag, a bulk move of provider
 * IDs, or deletions. Two others push whole DataSets through stored procedures or an insert that
 * selects its row back.
 */
using System.Data;
using System.Data.SqlClient;
using System.Drawing.Drawing2D;

namespace OPUS.DataAccess.Scheduler
{
	/// <summary>
	/// Data modifications for the waiting list.
	/// </summary>
	public class WaitingListModifier : OPUS.DataAccess.General.OPUSModifier
	{
		public WaitingListModifier()
		{
		
		}

		public virtual void UpdateWaitingListNote(int ghostBookingID, string note)
		{
			this.InsertString = "";
			updateParams = new SqlParameter[]
				{
					new SqlParameter("@Notes", SqlDbType.VarChar, 1000) { Value = note },
					new SqlParameter("@GhostBookingID", ghostBookingID)
				};
            // This branch is chosen only when the note contains at least one character.
            if (note.Length != 0)
            {
                this.UpdateString = "UPDATE GhostBookingObject SET Notes = @Notes where GhostBookingID = " + ghostBookingID.ToString();
            }
            else
            {
                this.UpdateString = "UPDATE GhostBookingObject SET Notes = NULL where GhostBookingID = " + ghostBookingID.ToString();
            }
			this.DeleteString = "";
			this.SourceTable = "GhostBookingObject";
			this.CmdType = CommandType.Text;
			this.SaveData();
		}

		/// <summary>
		/// Writes the given hidden value into the Hidden column of one ghost booking. Both values
		/// are passed as parameters, and the value is not checked or limited to 0 or 1 here.
		/// </summary>
		public void UpdateWaitingListHidden(int ghostBookingID, int hidden)
		{
			updateParams = new SqlParameter[] 
				{
					new SqlParameter("@Hidden", hidden),
					new SqlParameter("@GhostBookingID", ghostBookingID)
				};

			this.InsertString = "";
			this.UpdateString = "UPDATE GhostBookingObject " + 
								"SET Hidden = @Hidden " + 
								"WHERE GhostBookingID = @GhostBookingID ";
			this.DeleteString = "";
			this.SourceTable = "GhostBookingObject";
			this.CmdType = CommandType.Text;
			this.SaveData();
		}

		/// <summary>
		/// Moves waiting-list entries from one business/employee pair to another and returns how
		/// many entries moved. Each old ID is either a sentinel or an exact ID. With -2 the filter
		/// matches rows whose column is NULL, with -1 it matches no rows, and with 0 it matches all
		/// rows. For example, oldBusID 0 and oldEmpID 7 give the filter "1 = 1 AND RespEmployee_ID
		/// = 7", which moves every entry of employee 7 across all businesses. If either old ID is
		/// -1, nothing matches and the method returns 0.
		/// </summary>
		public int MoveWaitingListProvider(int oldBusID, int oldEmpID, int newBusID, int newEmpID)
		{
			this.InsertString = "";
			string busQuery = "";
			string empQuery = "";
			// The sentinel values are checked before the default case, so a real ID can only be a
			// value other than -2, -1 or 0.
			switch(oldBusID)
				{
					case -2:
						busQuery = "Business_ID  IS NULL ";
						break;
					case -1:
						busQuery = " 1 = 0";
						break;
					case 0:
						busQuery = " 1 = 1";
						break;
					default :
						busQuery = "Business_ID = " + oldBusID.ToString();
						break;
				}

			switch(oldEmpID)
				{
					case -2:
						empQuery = "RespEmployee_ID  IS NULL ";
						break;
					case -1:
						empQuery = " 1 = 0";
						break;
					case 0:
						empQuery = " 1 = 1";
						break;
					default :
						// Like the -2 case, this case filters on RespEmployee_ID.
						empQuery = "RespEmployee_ID = " + oldEmpID.ToString();
						break;
				}

			// The new IDs are joined into the SQL as integer text. Only int values reach the
			// statement.
			// ghostbooking is a view over two tables, so employee and business need two UPDATE
			// statements. The matching rows are noted first, so both statements move only them.
			this.UpdateString = "SET NOCOUNT ON; DECLARE @Moved TABLE (GhostBookingID int); " + 
								"INSERT INTO @Moved SELECT GhostBookingID FROM ghostbooking" + 
								" WHERE " + busQuery + " AND " + empQuery + "; SET NOCOUNT OFF;";
			
			// The new employee ID is written as given. A new ID of -2 or 0 is not translated back
			// into NULL or "all" the way the old IDs are.
			this.UpdateString += "UPDATE ghostbooking " + 
								"Set RespEmployee_ID = " + newEmpID.ToString() + 
								" WHERE GhostBookingID IN (SELECT GhostBookingID FROM @Moved);";
			
			// This second statement still finds the same rows because it selects them through
			// @Moved and not through the old filter, which the first UPDATE may have stopped
			// matching.
			this.UpdateString += "UPDATE ghostbooking " + 
								 "Set Business_ID = " + newBusID.ToString() + 
								" WHERE GhostBookingID IN (SELECT GhostBookingID FROM @Moved)";

			this.DeleteString = "";
			this.SourceTable = "ghostbooking";
			this.CmdType = CommandType.Text;
			// Both UPDATE statements change the same rows and the note is not counted, so
			// half the affected count is the number of entries moved.
			return this.SaveData()/2;
		}

		/// <summary>
		/// Deletes one waiting-list entry together with its linked rows. When deleteRecord is true,
		/// it also deletes Journal entries with status 'P' that are reached through the entry's
		/// treatment links. All of the deletes run between BEGIN TRAN and COMMIT TRAN as a single
		/// batch.
		/// </summary>
		public virtual void DeleteFromWaitingList(int ghostBookingID, bool deleteRecord)
		{
			string deleteDentalRecord = "";
			// The Journal delete has to run before lnkBookingTreatment is cleared, because its
			// subquery finds the journal IDs through those link rows. That is why it is placed
			// first inside the transaction.
			if(deleteRecord)
				{
					deleteDentalRecord = " DELETE FROM Journal WHERE Status = 'P' AND ID IN (SELECT DentalRecord_ID FROM lnkBookingTreatment WHERE Booking_ID = " + ghostBookingID.ToString() + ")";
				}

			this.InsertString = "";
			this.UpdateString = "";
			// The same ghost booking ID is used as Booking_ID for the link and Period rows, as
			// OldBooking_ID for BookingHistory, and as the key of GhostBookingObject,
			// BookingObject and BaseBookingObject.
			this.DeleteString = "BEGIN TRAN " + 
								deleteDentalRecord +
								" DELETE FROM lnkBookingTreatment WHERE Booking_ID = " + ghostBookingID.ToString() +
								" DELETE FROM Period WHERE Booking_ID = " + ghostBookingID.ToString() +
								" DELETE FROM GhostBookingObject WHERE GhostBookingID = " + ghostBookingID.ToString() + 
								" DELETE FROM BookingHistory WHERE OldBooking_ID = " + ghostBookingID.ToString() +
								" DELETE FROM BookingObject WHERE BookingID = " + ghostBookingID.ToString() +
								" DELETE FROM BaseBookingObject WHERE BaseBookingID = " + ghostBookingID.ToString() +
								" COMMIT TRAN";
			// DELETE THE LINK IN THE journal STATE 'P'
			this.SourceTable = "GhostBookingObject";
			this.CmdType = CommandType.Text;
			this.SaveData();
		}

		/// <summary>
		/// Removes only the GhostBookingObject row for the given ID, using a parameter. Unlike
		/// DeleteFromWaitingList, it leaves lnkBookingTreatment, Period, Journal and the booking
		/// base tables untouched.
		/// </summary>
		public virtual void DeleteGhostBookingID(int ghostBookingID)
		{
			this.deleteParams = new SqlParameter[]
				{
					new SqlParameter("@GhostBookingID", ghostBookingID)
				};

			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DELETE FROM GhostBookingObject WHERE GhostBookingID = @GhostBookingID ";
			this.SourceTable = "GhostBookingObject";
			this.CmdType = CommandType.Text;
			this.SaveData();
		}

		/// <summary>
		/// Deletes up to two waiting-list ghosts of GhostType 5 that belong to a real booking. The
		/// first is the ghost whose OriginalBooking_ID is the booking itself. The second is the
		/// ghost whose OriginalBooking_ID equals that booking's own OriginalBookingID. Each ghost
		/// is removed in its own transaction. BookingHistory and BookingObject are not touched
		/// here.
		/// </summary>
		public virtual void DeleteQuickCallSystemFromWaitingListByBookingID(long bookingID, bool deleteRecord)
		{
			string deleteDentalRecord = "";
            string deleteDentalRecord2 = "";
			// When deleteRecord is true, pending ('P') Journal entries are removed for each ghost.
			// Each of these deletes sits ahead of that ghost's lnkBookingTreatment delete, because
			// it reads the links.
			if(deleteRecord)
				{
					deleteDentalRecord = " DELETE FROM Journal WHERE Status = 'P' AND ID IN (SELECT DentalRecord_ID FROM lnkBookingTreatment WHERE Booking_ID = @GBID)";
					deleteDentalRecord2 = " DELETE FROM Journal WHERE Status = 'P' AND ID IN (SELECT DentalRecord_ID FROM lnkBookingTreatment WHERE Booking_ID = @GBID2)";
				}

			this.InsertString = "";
			this.UpdateString = "";
			// If no ghost matches, @GBID stays NULL, and the comparisons "= @GBID" below then
			// match no rows, so that block deletes nothing. If more than one ghost matches, SQL
			// Server raises an error on this scalar subquery.
			this.DeleteString = " DECLARE @GBID int SET @GBID = (SELECT GhostBookingID FROM GhostBooking WHERE GhostType = 5 AND OriginalBooking_ID = " + bookingID.ToString() + ")";
			// The booking ID is a long but is stored in an int variable. Its value is looked up
			// through Booking.OriginalBookingID, so this reaches the ghost of the booking that the
			// given booking came from.
			this.DeleteString += " DECLARE @GBID2 int SET @GBID2 = (SELECT GhostBookingID FROM GhostBooking WHERE GhostType = 5 AND OriginalBooking_ID IN (SELECT OriginalBookingID FROM Booking WHERE BookingID = " + bookingID.ToString() + "))";
			this.DeleteString += " BEGIN TRAN ";
			this.DeleteString += deleteDentalRecord;
			this.DeleteString += " DELETE FROM lnkBookingTreatment WHERE Booking_ID = @GBID";
			this.DeleteString += " DELETE FROM Period WHERE Booking_ID = @GBID";
			this.DeleteString += " DELETE FROM GhostBookingObject WHERE GhostBookingID = @GBID";
			this.DeleteString += " DELETE FROM BaseBookingObject WHERE BaseBookingID = @GBID";
			this.DeleteString += " COMMIT TRAN";
            this.DeleteString += " BEGIN TRAN ";
            this.DeleteString += deleteDentalRecord2;
            this.DeleteString += " DELETE FROM lnkBookingTreatment WHERE Booking_ID = @GBID2";
            this.DeleteString += " DELETE FROM Period WHERE Booking_ID = @GBID2";
            this.DeleteString += " DELETE FROM GhostBookingObject WHERE GhostBookingID = @GBID2";
            this.DeleteString += " DELETE FROM BaseBookingObject WHERE BaseBookingID = @GBID2";
            this.DeleteString += " COMMIT TRAN";
			this.SourceTable = "GhostBookingObject";
			this.CmdType = CommandType.Text;
			this.SaveData();
		}

        /// <summary>
        /// Saves added and modified GhostBooking rows through the InsertGhostBooking and
        /// UpdateGhostBooking stored procedures, then returns the same DataSet. Description is
        /// encrypted before the save and decrypted afterwards, so the database receives the
        /// encrypted form while the caller gets readable text back.
        /// </summary>
        public virtual DataSet UpdateGhostBookingToSource(DataSet updatedDataSet, SqlConnection sqlCon = null, SqlTransaction sqlTran = null)
        {
            base.Encrypt(updatedDataSet, "GhostBooking", "Description", "", false);
            // Each parameter is bound to the DataRow column of the same name, so the DataSet must
            // contain all of these columns. The insert sends RegDate, Actor_ID and RegByUser_ID,
            // which the update does not send.
            this.insertParams = new SqlParameter[24];
            this.insertParams[0] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            this.insertParams[1] = new SqlParameter("@BookingDuration_ID", SqlDbType.Int, 4, "BookingDuration_ID");
            this.insertParams[2] = new SqlParameter("@Meeting_ID", SqlDbType.Int, 4, "Meeting_ID");
            this.insertParams[3] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            this.insertParams[4] = new SqlParameter("@RegByUser_ID", SqlDbType.Int, 4, "RegByUser_ID");
            this.insertParams[5] = new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RegDate", DataRowVersion.Current, "");
            this.insertParams[6] = new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RevDate", DataRowVersion.Current, "");
            this.insertParams[7] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            this.insertParams[8] = new SqlParameter("@AllDayEvent", SqlDbType.Bit, 1, "AllDayEvent");
            this.insertParams[9] = new SqlParameter("@IsRecurring", SqlDbType.Bit, 1, "IsRecurring");
            this.insertParams[10] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");
            this.insertParams[11] = new SqlParameter("@BookingCode", SqlDbType.Int, 4, "BookingCode");
            this.insertParams[12] = new SqlParameter("@Busy", SqlDbType.Bit, 1, "Busy");
            this.insertParams[13] = new SqlParameter("@Private", SqlDbType.Bit, 1, "Private");
            this.insertParams[14] = new SqlParameter("@Actor_ID", SqlDbType.Int, 4, "Actor_ID");
            this.insertParams[15] = new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID");
            this.insertParams[16] = new SqlParameter("@OriginalBooking_ID", SqlDbType.Int, 4, "OriginalBooking_ID");
            this.insertParams[17] = new SqlParameter("@GhostType", SqlDbType.TinyInt, 1, "GhostType");
            this.insertParams[18] = new SqlParameter("@ShortNotice", SqlDbType.Bit, 1, "ShortNotice");
            this.insertParams[19] = new SqlParameter("@Priority", SqlDbType.TinyInt, 1, "Priority");
            this.insertParams[20] = new SqlParameter("@Notes", SqlDbType.NVarChar, 1000, "Notes");
            this.insertParams[21] = new SqlParameter("@TS_Booking", SqlDbType.Timestamp, 0, "TS_Booking");
            this.insertParams[22] = new SqlParameter("@WaitinglistCategory_GUID", SqlDbType.UniqueIdentifier, 4, "WaitinglistCategory_GUID");
            this.insertParams[23] = new SqlParameter("@Difficulty", SqlDbType.TinyInt, 1, "Difficulty");

            // The update identifies the row by GhostbookingID and also sends the row's TS_Booking
            // value to the procedure.
            this.updateParams = new SqlParameter[22];
            this.updateParams[0] = new SqlParameter("@GhostbookingID", SqlDbType.Int, 4, "GhostbookingID");
            this.updateParams[1] = new SqlParameter("@TS_Booking", SqlDbType.Timestamp, 0, "TS_Booking");
            this.updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            this.updateParams[3] = new SqlParameter("@BookingDuration_ID", SqlDbType.Int, 4, "BookingDuration_ID");
            this.updateParams[4] = new SqlParameter("@Meeting_ID", SqlDbType.Int, 4, "Meeting_ID");
            this.updateParams[5] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            this.updateParams[6] = new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RevDate", DataRowVersion.Current, "");
            this.updateParams[7] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            this.updateParams[8] = new SqlParameter("@AllDayEvent", SqlDbType.Bit, 1, "AllDayEvent");
            this.updateParams[9] = new SqlParameter("@IsRecurring", SqlDbType.Bit, 1, "IsRecurring");
            this.updateParams[10] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");
            this.updateParams[11] = new SqlParameter("@BookingCode", SqlDbType.Int, 4, "BookingCode");
            this.updateParams[12] = new SqlParameter("@Busy", SqlDbType.Bit, 1, "Busy");
            this.updateParams[13] = new SqlParameter("@Private", SqlDbType.Bit, 1, "Private");
            this.updateParams[14] = new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID");
            this.updateParams[15] = new SqlParameter("@OriginalBooking_ID", SqlDbType.Int, 4, "OriginalBooking_ID");
            this.updateParams[16] = new SqlParameter("@GhostType", SqlDbType.TinyInt, 1, "GhostType");
            this.updateParams[17] = new SqlParameter("@ShortNotice", SqlDbType.Bit, 1, "ShortNotice");
            this.updateParams[18] = new SqlParameter("@Priority", SqlDbType.TinyInt, 1, "Priority");
            this.updateParams[19] = new SqlParameter("@Notes", SqlDbType.NVarChar, 1000, "Notes");
            this.updateParams[20] = new SqlParameter("@WaitinglistCategory_GUID", SqlDbType.UniqueIdentifier, 4, "WaitinglistCategory_GUID");
            this.updateParams[21] = new SqlParameter("@Difficulty", SqlDbType.TinyInt, 1, "Difficulty");

            this.InsertString = "InsertGhostBooking";
            this.UpdateString = "UpdateGhostBooking";
            this.DeleteString = "";
            this.SourceTable = "GhostBooking";
            this.CmdType = CommandType.StoredProcedure;
            // For two of the commands Both is passed and for the third None. UpdateRowSource.Both
            // maps output parameters and the first returned row back into each saved DataRow, so
            // values produced by the procedures appear in the DataSet.
            SaveData(updatedDataSet, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            // Decrypt runs only after SaveData returns, so rows refreshed from the database are
            // also turned back into readable Description text.
            base.Decrypt(updatedDataSet, "GhostBooking", "Description", "", false);
            return updatedDataSet;
        }

        /// <summary>
        /// Inserts the added rows of the ExecuteOrder table and refreshes each one from the
        /// database. The returned DataSet is the same instance that was passed in.
        /// </summary>
        public virtual DataSet InsertExecuteOrder(DataSet dsToInsert)
        {
            string tableName = "ExecuteOrder";

            this.insertParams = new SqlParameter[] 
            {
					new SqlParameter("@ExecuteOrderDentalRecord_ID", SqlDbType.Int, 4, "ExecuteOrderDentalRecord_ID"),
					new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"),
                    new SqlParameter("@Customer_ID", SqlDbType.Int, 4, "Customer_ID"),
					new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"),
                    new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"),
					new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate"),
                    new SqlParameter("@LinkedAppointments",SqlDbType.Bit, 1, "LinkedAppointments"),
                    new SqlParameter("@MessageForReception",SqlDbType.VarChar, 1000, "MessageForReception"),
                    new SqlParameter("@ReminderNotes",SqlDbType.VarChar, 1000, "ReminderNotes"),
                    new SqlParameter("@ShortNotice", SqlDbType.Bit, 1, "ShortNotice"),
                    new SqlParameter("@GhostType", SqlDbType.TinyInt, 1, "GhostType")
			};

            // The OUTPUT clause stores the ExecuteOrderGUID that the insert produces in @TableVar.
            // The final SELECT then reads the complete new row by that GUID, so the row's
            // server-side values, including the GUID, can be mapped back into the DataRow.
            InsertString = "DECLARE @TableVar table(ExecuteOrderGUID uniqueIdentifier); ";
            InsertString += "Insert INTO ExecuteOrder (ExecuteOrderDentalRecord_ID, Business_ID, Customer_ID, Employee_ID, User_ID, CreatedDate, ";
            InsertString += "LinkedAppointments, MessageForReception, ReminderNotes, ShortNotice, GhostType) OUTPUT inserted.ExecuteOrderGUID INTO @TableVar ";
            InsertString += "VALUES(@ExecuteOrderDentalRecord_ID, @Business_ID, @Customer_ID, @Employee_ID, @User_ID, @CreatedDate, ";
            InsertString += "@LinkedAppointments, @MessageForReception, @ReminderNotes, @ShortNotice, @GhostType)";
            InsertString += "SELECT * FROM ExecuteOrder WHERE ExecuteOrderGUID in(SELECT ExecuteOrderGUID FROM @TableVar) ";
                

            DeleteString = "";
            SourceTable = tableName;
            CmdType = CommandType.Text;
            // Both is used here so the row selected after the insert is copied into the inserted
            // DataRow.
            SaveData(dsToInsert, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            
            return dsToInsert;
        }

	}
}
