/*
 * Saves changes to preblock models, and to their links to item code groups and to booking
 * categories, back to SQL Server. Each method fills inherited state (the parameter arrays, the
 * insert, update and delete strings, SourceTable and CmdType) and then hands the DataSet to
 * SaveData. That state is shared on the instance, so every method resets the strings it does not
 * use. Model rows are guarded by the TS_PreblockModel timestamp and are read back after insert and
 * update. Link rows are matched only by their two key columns.
 */
using System;
using System.Data;
using System.Data.SqlClient;

using OPUS.DataAccess.General;
using OPUS.Data.Scheduler;

namespace OPUS.DataAccess.Scheduler
{
    public class PreblockModelModifier : OPUSModifier
	{
        #region Constructors

		public PreblockModelModifier()
		{
		}
		#endregion

        #region Modify methods

		/// <summary>
		/// This method is used to delete delete rows in the database, according to the rows
		/// associated with the updatedDataSet parameter.
		/// </summary>
		/// <param name="updatedDataSet">Holds the DataSet that 
		/// contains tables with rows to be deleted form the database.</param>
		/// <returns> This method returns the updated DataSet after changes are made to the database.</returns>
		/// <remarks>
		/// This method is used to delete DataRows in the database.  A stored procedure is
		/// not used because of the conncurrency mechanism employed in the order that OPUS
		/// works.  The database connection and type of command object is set.  It then
		/// performs the delete action.
		/// </remarks>
        public virtual DataSet DeletePreblockModelToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PreblockModelID", SqlDbType.Int, 4, "PreblockModelID");
            deleteParams[1] = new SqlParameter("@TS_PreblockModel", SqlDbType.Timestamp, 8, "TS_PreblockModel");

            // The WHERE matches on the timestamp as well as the ID. A model changed since it was
            // read therefore matches no row and is not deleted.
            DeleteString = "DELETE FROM PreblockModel\n";
            DeleteString += "WHERE PreblockModelID = @PreblockModelID And TS_PreblockModel = @TS_PreblockModel\n";

			// The insert and update strings are instance fields shared with the update methods, so
			// they are cleared here; otherwise an earlier call on this instance would leave its
			// statements in place.
			InsertString = "";
			UpdateString = "";

            SourceTable = "PreblockModel";
            CmdType = CommandType.Text;
            // Only the delete source matters here: None means nothing is read back for a deleted
            // row. The insert and update sources are passed as in the update methods, though no
            // insert or update statement is set.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes links between a preblock model and an item code group, identified by the pair of
        /// IDs. No timestamp is compared, so a concurrent change to the link does not stop the
        /// delete.
        /// </summary>
        public virtual DataSet DeletelnkPreblockModelItemCodeGroupToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            deleteParams[1] = new SqlParameter("@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID");

            DeleteString = "	DELETE lnkPreblockModelItemCodeGroup" +
                           " WHERE PreblockModel_ID = @PreblockModel_ID" +
                           " AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";   

			InsertString = "";
			UpdateString = "";

            SourceTable = "lnkPreblockModelItemCodeGroup";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Same pattern as the item code group link, keyed by model ID and booking category GUID.
        /// </summary>
        public virtual DataSet DeletelnkPreblockModelBookingCategoryToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            deleteParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");

            DeleteString = "	DELETE lnkPreblockModelBookingCategory" +
                           " WHERE PreblockModel_ID = @PreblockModel_ID" +
                           " AND BookingCategory_GUID = @BookingCategory_GUID\n";

			InsertString = "";
			UpdateString = "";

            SourceTable = "lnkPreblockModelBookingCategory";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

		/// <summary>
		/// This method is used to save added and modified dataRows in the database with previously saved rows.
		/// </summary>
		/// <param name="updatedDataSet">
		/// This dataSet contains all dataRows that were added and modified in the database.
		/// </param>
		/// <returns> This method returns the updated DataSet after changes are made to the database.</returns>
		/// <remarks>
		/// This method performs the actual update to the database.  It does this by setting the 
		/// database connection, DataAdapter.InsertCommand object and the DataAdapter.UpdateCommand object.  In addition,
		/// it also sets up the parameters for use with the insert and update command object, default values, and where
		/// the new value is to come from.  Once these are set, the SaveData method is executed.
        /// </remarks>
        public virtual DataSet UpdatePreblockModelToSource(DataSet updatedDataSet)
		{
            // Inserts send no PreblockModelID and no timestamp; the database produces both, and
            // the SELECT appended to InsertString reads them back.
            insertParams = new SqlParameter[13];
            insertParams[0] = new SqlParameter("@Name", SqlDbType.NVarChar, 20, "Name");
            insertParams[1] = new SqlParameter("@Description", SqlDbType.NVarChar, 1000, "Description");
            insertParams[2] = new SqlParameter("@Code", SqlDbType.VarChar, 5, "Code");
            insertParams[3] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
            insertParams[4] = new SqlParameter("@ValidFor", SqlDbType.TinyInt, 1, "ValidFor");
            insertParams[5] = new SqlParameter("@PreblockType", SqlDbType.TinyInt, 1, "PreblockType");
            insertParams[6] = new SqlParameter("@Expires", SqlDbType.SmallInt, 4, "Expires");
            insertParams[7] = new SqlParameter("@AmountEachHour", SqlDbType.Decimal, 9, "AmountEachHour");
            insertParams[8] = new SqlParameter("@UseAccumulatedAmount", SqlDbType.Bit, 1, "UseAccumulatedAmount");
            insertParams[9] = new SqlParameter("@IsBlocking", SqlDbType.Bit, 1, "IsBlocking");
            insertParams[10] = new SqlParameter("@PatientHealthGroup", SqlDbType.TinyInt, 1, "PatientHealthGroup");
            insertParams[11] = new SqlParameter("@PatientHealthGroupNone", SqlDbType.TinyInt, 1, "PatientHealthGroupNone");
            insertParams[12] = new SqlParameter("@AllowAllReschedule", SqlDbType.Bit, 1, "AllowAllReschedule");

			// Updates carry two more parameters than inserts: the key and the timestamp read with
			// the row, both of which the WHERE clause compares.
			updateParams = new SqlParameter[15]; 
			updateParams[0] = new SqlParameter("@PreblockModelID", SqlDbType.Int, 4, "PreblockModelID");
			updateParams[1] = new SqlParameter("@TS_PreblockModel", SqlDbType.Timestamp, 0, "TS_PreblockModel");
            updateParams[2] = new SqlParameter("@Name", SqlDbType.NVarChar, 20, "Name");
            updateParams[3] = new SqlParameter("@Description", SqlDbType.NVarChar, 1000, "Description");
            updateParams[4] = new SqlParameter("@Code", SqlDbType.VarChar, 5, "Code");
            updateParams[5] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
            updateParams[6] = new SqlParameter("@ValidFor", SqlDbType.TinyInt, 1, "ValidFor");
            updateParams[7] = new SqlParameter("@PreblockType", SqlDbType.TinyInt, 1, "PreblockType");
            updateParams[8] = new SqlParameter("@Expires", SqlDbType.SmallInt, 4, "Expires");
            updateParams[9] = new SqlParameter("@AmountEachHour", SqlDbType.Decimal, 9, "AmountEachHour");
            updateParams[10] = new SqlParameter("@UseAccumulatedAmount", SqlDbType.Bit, 1, "UseAccumulatedAmount");
            updateParams[11] = new SqlParameter("@IsBlocking", SqlDbType.Bit, 1, "IsBlocking");
            updateParams[12] = new SqlParameter("@PatientHealthGroup", SqlDbType.TinyInt, 1, "PatientHealthGroup");
            updateParams[13] = new SqlParameter("@PatientHealthGroupNone", SqlDbType.TinyInt, 1, "PatientHealthGroupNone");
            updateParams[14] = new SqlParameter("@AllowAllReschedule", SqlDbType.Bit, 1, "AllowAllReschedule");

            InsertString = "	INSERT INTO PreblockModel ([Name],  [Description], Code, Colour, ValidFor, PreblockType, Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, AllowAllReschedule)\n";
			InsertString += "	VALUES(@Name,  @Description, @Code, @Colour, @ValidFor, @PreblockType, @Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @AllowAllReschedule)\n";
            
            InsertString += "\n";
            // @@Identity holds the last identity value generated on the connection, so this
            // returns the just-inserted row. With FirstReturnedRecord, its ID and timestamp are
            // copied into the DataRow, so a new model's real ID is known only after this save.
            InsertString += "	SELECT * FROM PreblockModel WHERE PreblockModelID = @@Identity\n";
                        
			UpdateString = "UPDATE PreblockModel\n";
            UpdateString += "	SET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
            UpdateString += "	Colour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
            UpdateString += "	AmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone, AllowAllReschedule = @AllowAllReschedule\n";
			// A stale TS_PreblockModel makes the UPDATE match zero rows, so changes another user
			// saved since the read are not overwritten.
			UpdateString += "	WHERE PreblockModelID = @PreblockModelID AND TS_PreblockModel = @TS_PreblockModel\n";
             UpdateString += "\n";
            // Returns the row with its new server timestamp. Once copied back, it lets the next
            // update of the same row pass the timestamp check.
            UpdateString += " SELECT * FROM PreblockModel WHERE PreblockModelID = @PreblockModelID\n";

			DeleteString = "";

			SourceTable = "PreblockModel";

            CmdType = CommandType.Text;
            // Inserts and updates copy the first returned record into the DataRow, which is why
            // both statements end in a SELECT; deletes read nothing back.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
			return updatedDataSet;
		}

        /// <summary>
        /// Saves added and changed item code group links for a model; besides its two IDs, each
        /// link holds only the AllowItem flag.
        /// </summary>
        public virtual DataSet UpdatelnkPreblockModelItemCodeGroupToSource(DataSet updatedDataSet)
        {
            // PreblockModel_ID must already hold the saved model's ID. For a new model,
            // UpdatePreblockModelToSource has to run first and read its identity back.
            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            insertParams[1] = new SqlParameter("@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID");
            insertParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");

            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            updateParams[1] = new SqlParameter("@ItemCodeGroup_ID", SqlDbType.Int, 4, "ItemCodeGroup_ID");
            updateParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");	

            // No SELECT follows, so FirstReturnedRecord finds nothing to copy back and the row
            // keeps its own values.
            InsertString = "	INSERT INTO lnkPreblockModelItemCodeGroup (PreblockModel_ID, ItemCodeGroup_ID, AllowItem)\n";
            InsertString += "	VALUES(@PreblockModel_ID, @ItemCodeGroup_ID, @AllowItem)\n";
         
            // The WHERE uses the row's Current key values, the default version for these
            // parameters. Editing a key column in a link row would therefore aim the update at the
            // new pair, not the stored one. With no timestamp compared, the last save wins.
            UpdateString = "	UPDATE lnkPreblockModelItemCodeGroup SET AllowItem = @AllowItem WHERE PreblockModel_ID = @PreblockModel_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";

			DeleteString = "";

            SourceTable = "lnkPreblockModelItemCodeGroup";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
			return updatedDataSet;
        }

        /// <summary>
        /// Same as the item code group link method, for the booking category link keyed by a GUID
        /// instead of an int.
        /// </summary>
        public virtual DataSet UpdatelnkPreblockModelBookingCategoryToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            insertParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            insertParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");

            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID");
            updateParams[1] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            updateParams[2] = new SqlParameter("@AllowItem", SqlDbType.Bit, 1, "AllowItem");	

            InsertString = "	INSERT INTO lnkPreblockModelBookingCategory (PreblockModel_ID, BookingCategory_GUID, AllowItem)\n";
            InsertString += "	VALUES(@PreblockModel_ID, @BookingCategory_GUID, @AllowItem)\n";
         
            UpdateString = "	UPDATE lnkPreblockModelBookingCategory SET AllowItem = @AllowItem WHERE PreblockModel_ID = @PreblockModel_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";

			DeleteString = "";

            SourceTable = "lnkPreblockModelBookingCategory";
            CmdType = CommandType.Text;
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
			return updatedDataSet;
        }
        #endregion
	}
}
