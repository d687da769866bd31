/*
 * Writes BookingCategory changes from a DataSet back to the database through the inherited
 * SaveData. One method handles deleted rows and the other handles added and changed rows. Each
 * method fills the inherited parameter arrays, SQL strings, SourceTable and CmdType before calling
 * SaveData. New categories take their BookingCode and SortOrder from the existing non-customer
 * rows in the same statement.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class BookingCategoryModifier: OPUS.DataAccess.General.OPUSModifier
    {
        public BookingCategoryModifier()
        {
        }

        public virtual DataSet DeleteBookingCategoryToSource(DataSet updatedDataSet)
        {

            deleteParams = new SqlParameter[1];
            // The key is read from the row's Current version, and the parameter name must match
            // the one used in DeleteString.
            deleteParams[0] = new SqlParameter("@BookingCategoryGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, ((System.Byte) (10)), ((System.Byte) (0)), "BookingCategoryGUID", DataRowVersion.Current, "");

            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "Delete from BookingCategory where BookingCategoryGUID = @BookingCategoryGUID";
            this.SourceTable = "BookingCategory";
            this.CmdType = CommandType.Text;

            // All three UpdateRowSource arguments are None, so no values are read back into the
            // rows after the delete.
            this.SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);

            return updatedDataSet;
        }

        public virtual DataSet UpdateBookingCategoryToSource(DataSet updatedDataSet)
        {

            // These four parameters bind DataRow columns to the names used in both statements
            // below; every other inserted column is computed or fixed in SQL.
            insertParams = new SqlParameter[4];
            insertParams[0] = new SqlParameter("@BookingCategoryGUID", SqlDbType.UniqueIdentifier, 4, "BookingCategoryGUID");
            insertParams[1] = new SqlParameter("@BookingCategoryName", SqlDbType.VarChar, 25, "BookingCategoryName");
            insertParams[2] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
            insertParams[3] = new SqlParameter("@Active", SqlDbType.Int, 4, "Active");

            StringBuilder sb = new StringBuilder();
            sb.Append("INSERT INTO [dbo].[BookingCategory] \n");
            sb.Append("            ([BookingCategoryGUID], \n");
            sb.Append("             [BookingCategoryName], \n");
            sb.Append("             [Description], \n");
            sb.Append("             [Colour], \n");
            sb.Append("             [BookingCode], \n");
            sb.Append("             [DemandCustomer], \n");
            sb.Append("             [IsBusy], \n");
            sb.Append("             [IsAvailable], \n");
            sb.Append("             [ValidFor], \n");
            sb.Append("             [Active], \n");
            sb.Append("             [Type], \n");
            sb.Append("             [SortOrder], \n");
            sb.Append("             [ShowInStatistics]) \n");
            // The insert is an INSERT ... SELECT over the table itself: the name feeds both
            // BookingCategoryName and Description, and the remaining columns come from aggregates
            // or constants.
            sb.Append("SELECT @BookingCategoryGUID, \n");
            sb.Append("       @BookingCategoryName, \n");
            sb.Append("       @BookingCategoryName, \n");
            sb.Append("       @Colour, \n");
            // For example, if the matching rows have a highest BookingCode of 12 and a highest
            // SortOrder of 500, the new category gets BookingCode 13 and SortOrder 600.
            sb.Append("       Max(BookingCode) + 1, \n");
            // DemandCustomer 0, IsBusy 1 and ShowInStatistics 1 match the WHERE clause below, so
            // each new category counts toward later maxima.
            sb.Append("       0, \n");
            sb.Append("       1, \n");
            sb.Append("       1, \n");
            sb.Append("       3, \n");
            sb.Append("       @Active, \n");
            sb.Append("       0, \n");
            sb.Append("       Max(SortOrder) + 100, \n");
            sb.Append("       1 \n");
            // An aggregate SELECT without GROUP BY yields one row even when no row matches; both
            // maxima are then NULL, so BookingCode and SortOrder are inserted as NULL.
            sb.Append("FROM   BookingCategory \n");
            sb.Append("WHERE  DemandCustomer = 0 \n");
            sb.Append("       AND IsBusy = 1 \n");
            sb.Append("       AND ShowInStatistics = 1 ");
            
            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@BookingCategoryGUID", SqlDbType.UniqueIdentifier, 4, "BookingCategoryGUID");
            updateParams[1] = new SqlParameter("@BookingCategoryName", SqlDbType.VarChar, 25, "BookingCategoryName");
            updateParams[2] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
            updateParams[3] = new SqlParameter("@Active", SqlDbType.Int, 4, "Active");

            StringBuilder sb1 = new StringBuilder();
            sb1.Append("UPDATE [dbo].[BookingCategory] \n");
            sb1.Append("SET    [BookingCategoryName] = @BookingCategoryName, \n");
            // Description is overwritten with the name on every update, just as on insert.
            sb1.Append("       [Description] = @BookingCategoryName, \n");
            sb1.Append("       [Colour] = @Colour, \n");
            sb1.Append("       [Active] = @Active \n");
            sb1.Append("WHERE  [BookingCategoryGUID] = @BookingCategoryGUID ");

            this.InsertString = sb.ToString();
            this.UpdateString = sb1.ToString();
            this.DeleteString = "";       
            this.SourceTable = "BookingCategory";
            this.CmdType = CommandType.Text;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

    }
}
