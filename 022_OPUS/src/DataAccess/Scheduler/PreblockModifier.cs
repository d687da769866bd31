/*
 * Writes preblocks, and their item-code-group and booking-category links, back to the database.
 * Each SaveData-based method fills the shared base-class fields (parameter arrays, insert, update
 * and delete SQL, SourceTable and CmdType), then calls SaveData with the given DataSet. Commands a
 * method does not use are set to empty strings, and each call replaces what the previous call set.
 * Delete methods leave only a delete command; update methods leave insert and update commands.
 * DeletePreblockSerie and UpdatePreblocksInAppointmentBook run their own SQL instead: one removes
 * future preblocks of a series, the other copies a preblock model's settings and booking
 * categories onto existing preblocks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
	public class PreblockModifier : OPUSModifier
	{
		public PreblockModifier()
		{}
        /// <summary>
        /// Rows are matched on the Current version of their PreblockID column. Only Preblock rows
        /// are deleted here; link rows are handled by the two link delete methods.
        /// </summary>
        public virtual DataSet DeletePreblockToSource( DataSet updatedDataSet )
        {
		    deleteParams = new SqlParameter[ 1 ];
            deleteParams[ 0 ] = new SqlParameter( "@PreblockID", SqlDbType.Int, 4, ParameterDirection.Input, false, ( ( System.Byte ) ( 10 ) ), ( ( System.Byte ) ( 0 ) ), "PreblockID", DataRowVersion.Current, "" );

		    DeleteString = "DELETE FROM Preblock\n";
            DeleteString += "WHERE PreblockID = @PreblockID\n";
		
		    // Emptied so that insert or update SQL left by an earlier call on this instance is not
		    // reused.
		    InsertString = "";
            UpdateString = "";

		    SourceTable = "Preblock";
		    CmdType = CommandType.Text;
		    SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None );
            return updatedDataSet;
        }
        public virtual DataSet DeletelnkPreblockItemCodeGroup( DataSet updatedDataSet )
        {
		    deleteParams = new SqlParameter[ 2 ];
            // A link row is identified by both columns together, since one preblock can link to
            // several item code groups.
            deleteParams[ 0 ] = new SqlParameter( "@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID" );
            deleteParams[ 1 ] = new SqlParameter( "@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID" );

            DeleteString = "	DELETE lnkPreblockItemCodeGroup WHERE Preblock_ID = @Preblock_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";
            InsertString = "";
            UpdateString = "";

		    SourceTable = "lnkPreblockItemCodeGroup";
		    CmdType = CommandType.Text;
		    SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None );
            return updatedDataSet;
        }
        public virtual DataSet DeletelnkPreblockBookingCategory( DataSet updatedDataSet )
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID");
            // Booking-category link rows are keyed by the preblock ID together with the category
            // GUID.
            deleteParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");

            DeleteString = "	DELETE lnkPreblockBookingCategory WHERE Preblock_ID = @Preblock_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";
            InsertString = "";
            UpdateString = "";

            SourceTable = "lnkPreblockBookingCategory";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }
public virtual DataSet UpdatePreblockToSource( DataSet updatedDataSet )
        {
		    // The insert takes 25 values but no PreblockID or TS_Preblock, which the database
		    // fills in. RegDate is not a parameter; the SQL sets it with GetDate().
		    insertParams = new SqlParameter[ 25 ];
            insertParams[ 0 ] = new SqlParameter( "@Employee_ID", SqlDbType.Int, 4, "Employee_ID" );
            insertParams[ 1 ] = new SqlParameter( "@Resource_ID", SqlDbType.Int, 4, "Resource_ID" );
            insertParams[ 2 ] = new SqlParameter( "@RegByUser_ID", SqlDbType.Int, 4, "RegByUser_ID" );
            insertParams[ 3 ] = new SqlParameter( "@Start", SqlDbType.DateTime, 8, "Start" );
            insertParams[ 4 ] = new SqlParameter( "@End", SqlDbType.DateTime, 8, "End" );
            insertParams[ 5 ] = new SqlParameter( "@Duration", SqlDbType.Int, 4, "Duration" );
            insertParams[ 6 ] = new SqlParameter( "@Name", SqlDbType.NVarChar, 20, "Name" );
            insertParams[ 7 ] = new SqlParameter( "@Description", SqlDbType.NVarChar, 1000, "Description" );
            insertParams[ 8 ] = new SqlParameter( "@Code", SqlDbType.VarChar, 5, "Code" );
            insertParams[ 9 ] = new SqlParameter( "@ValidFor", SqlDbType.TinyInt, 1, "ValidFor" );
            insertParams[ 10 ] = new SqlParameter( "@PreblockType", SqlDbType.TinyInt, 1, "PreblockType" );
            insertParams[ 11 ] = new SqlParameter( "@Expires", SqlDbType.SmallInt, 4, "Expires" );
            insertParams[ 12 ] = new SqlParameter( "@AmountEachHour", SqlDbType.Decimal, 9, "AmountEachHour" );
            insertParams[ 13 ] = new SqlParameter( "@UseAccumulatedAmount", SqlDbType.Bit, 1, "UseAccumulatedAmount" );
            insertParams[ 14 ] = new SqlParameter( "@IsBlocking", SqlDbType.Bit, 1, "IsBlocking" );
            insertParams[ 15 ] = new SqlParameter( "@PatientHealthGroup", SqlDbType.TinyInt, 1, "PatientHealthGroup" );
            insertParams[ 16 ] = new SqlParameter("@PatientHealthGroupNone", SqlDbType.TinyInt, 1, "PatientHealthGroupNone");
            insertParams[ 17 ] = new SqlParameter( "@ExpireDate", SqlDbType.SmallDateTime, 8, "ExpireDate" );
            insertParams[ 18 ] = new SqlParameter( "@Colour", SqlDbType.Int, 4, "Colour" );
            insertParams[ 19 ] = new SqlParameter( "@Expired", SqlDbType.Bit, 1, "Expired" );
		    insertParams[ 20 ] = new SqlParameter( "@CreatedInWorkScheduleMode", SqlDbType.Bit, 1, "CreatedInWorkScheduleMode" );
		    insertParams[ 21 ] = new SqlParameter( "@Deleted_ID", SqlDbType.Int, 4, "Deleted_ID" );
		    insertParams[ 22 ] = new SqlParameter( "@Business_ID", SqlDbType.Int, 4, "Business_ID" );
		    insertParams[ 23 ] = new SqlParameter( "@Parent_PreblockID", SqlDbType.Int, 4, "Parent_PreblockID" );
            insertParams[24] = new SqlParameter("@AllowAllReschedule", SqlDbType.Bit, 1, "AllowAllReschedule");

            // Compared with the insert list, Employee_ID and RegByUser_ID are replaced by
            // PreblockID and TS_Preblock. An update therefore never changes the employee or the
            // registering user, and the two new values serve only the WHERE clause.
            updateParams = new SqlParameter[ 25 ];
            updateParams[ 0 ] = new SqlParameter( "@PreblockID", SqlDbType.Int, 4, "PreblockID" );
            updateParams[ 1 ] = new SqlParameter( "@TS_Preblock", SqlDbType.Timestamp, 0, "TS_Preblock" );
            updateParams[ 2 ] = new SqlParameter( "@Resource_ID", SqlDbType.Int, 4, "Resource_ID" );
            updateParams[ 3 ] = new SqlParameter( "@Start", SqlDbType.DateTime, 8, "Start" );
            updateParams[ 4 ] = new SqlParameter( "@End", SqlDbType.DateTime, 8, "End" );
            updateParams[ 5 ] = new SqlParameter( "@Duration", SqlDbType.Int, 4, "Duration" );
            updateParams[ 6 ] = new SqlParameter( "@Name", SqlDbType.NVarChar, 20, "Name" );
            updateParams[ 7 ] = new SqlParameter( "@Description", SqlDbType.NVarChar, 1000, "Description" );
            updateParams[ 8 ] = new SqlParameter( "@Code", SqlDbType.VarChar, 5, "Code" );
            updateParams[ 9 ] = new SqlParameter( "@ValidFor", SqlDbType.TinyInt, 1, "ValidFor" );
            updateParams[ 10 ] = new SqlParameter( "@PreblockType", SqlDbType.TinyInt, 1, "PreblockType" );
            updateParams[ 11 ] = new SqlParameter( "@Expires", SqlDbType.SmallInt, 4, "Expires" );
            updateParams[ 12 ] = new SqlParameter( "@AmountEachHour", SqlDbType.Decimal, 9, "AmountEachHour" );
            updateParams[ 13 ] = new SqlParameter( "@UseAccumulatedAmount", SqlDbType.Bit, 1, "UseAccumulatedAmount" );
            updateParams[ 14 ] = new SqlParameter("@IsBlocking", SqlDbType.Bit, 1, "IsBlocking");
            updateParams[ 15 ] = new SqlParameter( "@PatientHealthGroup", SqlDbType.TinyInt, 1, "PatientHealthGroup" );
            updateParams[ 16 ] = new SqlParameter("@PatientHealthGroupNone", SqlDbType.TinyInt, 1, "PatientHealthGroupNone");
            updateParams[ 17 ] = new SqlParameter( "@ExpireDate", SqlDbType.SmallDateTime, 8, "ExpireDate" );
            updateParams[ 18 ] = new SqlParameter( "@Colour", SqlDbType.Int, 4, "Colour" );
            updateParams[ 19 ] = new SqlParameter( "@Expired", SqlDbType.Bit, 1, "Expired" );
		    updateParams[ 20 ] = new SqlParameter( "@CreatedInWorkScheduleMode", SqlDbType.Bit, 1, "CreatedInWorkScheduleMode" );
		    updateParams[ 21 ] = new SqlParameter( "@Deleted_ID", SqlDbType.Int, 4, "Deleted_ID" );
		    updateParams[ 22 ] = new SqlParameter( "@Business_ID", SqlDbType.Int, 4, "Business_ID" );
		    updateParams[ 23 ] = new SqlParameter( "@Parent_PreblockID", SqlDbType.Int, 4, "Parent_PreblockID" );
            updateParams[24] = new SqlParameter("@AllowAllReschedule", SqlDbType.Bit, 1, "AllowAllReschedule");

            InsertString = "	INSERT INTO Preblock (Employee_ID, Resource_ID, RegByUser_ID, Start, [End], Duration, [Name],  [Description], Code, ValidFor, PreblockType, \n";
            InsertString += "	Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, [ExpireDate], Colour, Expired, RegDate, CreatedInWorkScheduleMode, Deleted_ID, Business_ID, Parent_PreblockID, AllowAllReschedule)\n";
            InsertString += "	VALUES(@Employee_ID, @Resource_ID, @RegByUser_ID, @Start, @End, @Duration, @Name,  @Description, @Code, @ValidFor, @PreblockType, \n";
            InsertString += "	@Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @ExpireDate, @Colour, @Expired, GetDate(), @CreatedInWorkScheduleMode, @Deleted_ID, @Business_ID, @Parent_PreblockID, @AllowAllReschedule)\n";
            InsertString += "\n";
            // Selects the row whose PreblockID equals @@Identity, the last identity value
            // generated on the connection. This returns the new row with its PreblockID and
            // timestamp so they can be read back.
            InsertString += "	SELECT * FROM Preblock WHERE PreblockID = @@Identity\n";

            UpdateString = "UPDATE Preblock\n";
            UpdateString	 += "	SET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
            UpdateString    += "	Colour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
            UpdateString    += "	AmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone,\n";
            UpdateString    += "	Resource_ID = @Resource_ID, Start = @Start, [End] = @End, Duration = @Duration, [ExpireDate] = @ExpireDate, Expired = @Expired, RevDate = GetDate(), CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, Business_ID = @Business_ID, Parent_PreblockID = @Parent_PreblockID, AllowAllReschedule = @AllowAllReschedule\n";
            // The timestamp check keeps stale edits out. If the row changed after it was read,
            // TS_Preblock no longer matches and no row is updated.
            UpdateString    += "	WHERE PreblockID = @PreblockID AND TS_Preblock = @TS_Preblock\n";
            UpdateString += "\n";
            // Re-reads the row so that values set on the server, such as RevDate and the new
            // TS_Preblock, are returned with the save.
            UpdateString += " SELECT * FROM Preblock WHERE PreblockID = @PreblockID\n";

		    DeleteString = "";

		    SourceTable = "Preblock";
		    CmdType = CommandType.Text;
		    SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None );
            return updatedDataSet;
        }
        public virtual DataSet UpdatelnkPreblockItemCodeGroup( DataSet updatedDataSet )
        {
		    // AllowItem is the only non-key column, so an update of an existing preblock and
		    // item-code-group pair changes just that flag.
		    insertParams = new SqlParameter[ 3 ];
            insertParams[ 0 ] = new SqlParameter( "@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID" );
            insertParams[ 1 ] = new SqlParameter( "@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID" );
            insertParams[ 2 ] = new SqlParameter( "@AllowItem", SqlDbType.Bit, 1, "AllowItem" );

            updateParams = new SqlParameter[ 3 ];
            updateParams[ 0 ] = new SqlParameter( "@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID" );
            updateParams[ 1 ] = new SqlParameter( "@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID" );
            updateParams[ 2 ] = new SqlParameter( "@AllowItem", SqlDbType.Bit, 1, "AllowItem" );

            InsertString = "	INSERT INTO lnkPreblockItemCodeGroup (Preblock_ID, ItemCodeGroup_ID, AllowItem)\n";
            InsertString += "	VALUES(@Preblock_ID, @ItemCodeGroup_ID, @AllowItem)\n";

            UpdateString = "	UPDATE lnkPreblockItemCodeGroup SET AllowItem = @AllowItem WHERE Preblock_ID = @Preblock_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";

		    DeleteString = "";

		    SourceTable = "lnkPreblockItemCodeGroup";
		    CmdType = CommandType.Text;
		    SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None );
            return updatedDataSet;
        }
        public virtual DataSet UpdatelnkPreblockBookingCategory(DataSet updatedDataSet)
        {
            // Same shape as the item-code-group link save, keyed by the booking category GUID
            // instead of an integer ID.
            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID");
            insertParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            insertParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");

            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@Preblock_ID", SqlDbType.Int, 4, "Preblock_ID");
            updateParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            updateParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");

            InsertString = "	INSERT INTO lnkPreblockBookingCategory (Preblock_ID, BookingCategory_GUID, AllowItem)\n";
            InsertString += "	VALUES(@Preblock_ID, @BookingCategory_GUID, @AllowItem)\n";

            UpdateString = "	UPDATE lnkPreblockBookingCategory SET AllowItem = @AllowItem WHERE Preblock_ID = @Preblock_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";

            DeleteString = "";

            SourceTable = "lnkPreblockBookingCategory";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }
        /// <summary>
        /// Deletes the preblock with this ID and every preblock whose Parent_PreblockID is this ID,
        /// but only those starting after the server's current time; earlier ones are kept. For ID
        /// 42, all three statements target PreblockID 42 and the children of 42 that start in the
        /// future. Link rows are deleted first because their subqueries find preblocks through the
        /// Preblock table. Run after the Preblock delete, those subqueries would match nothing.
        /// </summary>
        internal void DeletePreblockSerie(long ID)
        {
            string SQL = "DELETE FROM lnkPreblockBookingCategory WHERE Preblock_ID IN (SELECT PreblockID FROM Preblock WHERE Start > getdate() AND (Parent_PreblockID = " + ID + " OR PreblockID = " + ID + "))" + Environment.NewLine;
            SQL += "DELETE FROM lnkPreblockItemCodeGroup WHERE Preblock_ID IN (SELECT PreblockID FROM Preblock WHERE Start > getdate() AND (Parent_PreblockID = " + ID + " OR PreblockID = " + ID + "))" + Environment.NewLine;
            SQL += "DELETE FROM Preblock WHERE Start > getdate() AND (Parent_PreblockID = " + ID + " OR PreblockID = " + ID + ")" + Environment.NewLine;
            ExecuteNonQuery(SQL);
        }

        /// <summary>
        /// Updates preblocks given a list of ID's based on settings in preblockModel table
        /// </summary>
        public void UpdatePreblocksInAppointmentBook(int preblockModelId, List<int> updatedPreblockIds)
        {
            // An empty list would produce "IN ()", which is not valid SQL, so nothing is run.
            if (updatedPreblockIds.Count == 0)
                return;

            StringBuilder q = new StringBuilder();

            q.AppendLine("UPDATE Preblock ");
            q.AppendLine("  SET Name = PM.Name, ");
            q.AppendLine("      Description = PM.Description, ");
            q.AppendLine("      Code = PM.Code, ");
            q.AppendLine("      Colour = PM.Colour, ");
            q.AppendLine("      ValidFor = PM.ValidFor, ");
            q.AppendLine("      PreblockType = PM.PreblockType, ");
            q.AppendLine("      Expires = PM.Expires, ");
            q.AppendLine("      AmountEachHour = PM.AmountEachHour, ");
            q.AppendLine("      UseAccumulatedAmount = PM.UseAccumulatedAmount, ");
            q.AppendLine("      IsBlocking = PM.IsBlocking, ");
            q.AppendLine("      PatientHealthGroup = PM.PatientHealthGroup, ");
            q.AppendLine("      PatientHealthGroupNone = PM.PatientHealthGroupNone, ");
            q.AppendLine("      AllowAllReschedule = PM.AllowAllReschedule ");
            // The derived table PM holds the model's row. If no PreblockModel has that ID, PM is
            // empty and no preblock is changed.
            q.AppendLine("FROM ( ");
            q.AppendLine("      SELECT Name, Description, Code, Colour, ValidFor, PreblockType, Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, AllowAllReschedule ");
            q.AppendLine("      FROM PreblockModel ");
            q.AppendLine("      WHERE PreblockModelID = @PreblockModelID ");
            q.AppendLine("     ) PM ");
            // IDs are written into the text: for the list 3, 8 this line becomes "WHERE PreblockID
            // IN (3, 8)".
            q.AppendLine("WHERE PreblockID IN (" + String.Join(", ", updatedPreblockIds.ToArray()) + ")");

            q.AppendLine("");
            // Clears every booking-category link of the listed preblocks, so the per-preblock
            // inserts below replace them with the model's set. Item-code-group links are left as
            // they are.
            q.AppendLine("DELETE lnkPreblockBookingCategory ");
            q.AppendLine("WHERE Preblock_ID IN (" + String.Join(", ", updatedPreblockIds.ToArray()) + ")");
            
            List<SqlParameter> parameters = new List<SqlParameter>() { 
                new SqlParameter("@PreblockModelID", preblockModelId) 
            };

            // The field update and the link delete go to the database together, as one batch in a
            // single call.
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(q.ToString(), null, parameters);

            q = new StringBuilder();
            // Copies every booking-category link of the model onto one preblock, keeping the
            // model's AllowItem values.
            q.AppendLine("INSERT INTO lnkPreblockBookingCategory (Preblock_ID, BookingCategory_GUID, AllowItem) ");
            q.AppendLine("( ");
            q.AppendLine("  SELECT @Preblock_ID, BookingCategory_GUID, AllowItem ");
            q.AppendLine("  FROM lnkPreblockModelBookingCategory ");
            q.AppendLine("  WHERE PreblockModel_ID = @PreblockModelId");
            q.AppendLine(") ");
            q.AppendLine("");
            // ExpireDate is the date part of End minus Expires days. For example, an End at 14:30
            // with Expires 3 gives midnight three days earlier. Blocks with Expires equal to -1
            // are skipped.
            q.AppendLine("UPDATE Preblock SET ExpireDate = CAST(DATEADD(day, -expires, [End]) AS DATE) WHERE Expires <> -1 AND PreblockID = @Preblock_ID");
            // The insert and the ExpireDate update run once for each preblock, each with its own
            // @Preblock_ID. With two IDs, that is two calls after the batch above.
            foreach (Int32 updatedBlockId in updatedPreblockIds)
            {
                parameters = new List<SqlParameter>() { 
                    new SqlParameter("@Preblock_ID", updatedBlockId),
                    new SqlParameter("@PreblockModelID", preblockModelId)
                };

                OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(q.ToString(), null, parameters);
            }
        }
   }
}
