/*
 * Saves booking models and their treatment links through stored procedures via the inherited
 * SaveData. Each method fills the inherited parameter arrays, procedure names, SourceTable and
 * CmdType before calling SaveData. The update path encrypts Description in the caller's DataSet
 * around the save.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.Data.Scheduler;

namespace OPUS.DataAccess.Scheduler
{
    public class BookingModelModifier: OPUS.DataAccess.General.OPUSModifier
    {
        public BookingModelModifier()
        {
        }
        /// <summary>
        /// Deletes BookingModel rows through the DeleteBookingModel procedure, passing each row's
        /// id and its TS_Booking value.
        /// </summary>
        public virtual DataSet DeleteBookingModelToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@BookingModelID", SqlDbType.Int, 4, "BookingModelID");
            // TS_Booking must exist as a column of the BookingModel table, since this parameter
            // reads it from each row being deleted.
            deleteParams[1] = new SqlParameter("@TS_Booking", SqlDbType.Timestamp, 8, "TS_Booking");

            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DeleteBookingModel";
            this.SourceTable = "BookingModel";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Inserts and updates BookingModel rows through InsertBookingModel and UpdateBookingModel;
        /// deletes go through DeleteBookingModelToSource.
        /// </summary>
        public virtual DataSet UpdateBookingModelToSource(DataSet updatedDataSet)
        {
            // Description is encrypted before saving and decrypted after, so the DataSet returns
            // to the caller readable, also when SaveData throws.
            Encrypt(updatedDataSet, "BookingModel", "Description", "", false);
            // The 27 insert parameters include RegByUser_ID and RegDate, which the update list
            // lacks, so the registering user and date are sent only when a model is first saved.
            insertParams = new SqlParameter[27];
            insertParams[0] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[1] = new SqlParameter("@BookingDuration_ID", SqlDbType.Int, 4, "BookingDuration_ID");
            insertParams[2] = new SqlParameter("@Meeting_ID", SqlDbType.Int, 4, "Meeting_ID");
            insertParams[3] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            insertParams[4] = new SqlParameter("@RegByUser_ID", SqlDbType.Int, 4, "RegByUser_ID");
            insertParams[5] = new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "RegDate", DataRowVersion.Current, "");
            insertParams[6] = new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "RevDate", DataRowVersion.Current, "");
            insertParams[7] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            insertParams[8] = new SqlParameter("@AllDayEvent", SqlDbType.Bit, 1, "AllDayEvent");
            insertParams[9] = new SqlParameter("@IsRecurring", SqlDbType.Bit, 1, "IsRecurring");
            // Description is bound after the Encrypt call above, so the procedures receive the
            // encrypted text through this 300-character parameter.
            insertParams[10] = new SqlParameter("@Description", SqlDbType.VarChar, 300, "Description");
            insertParams[11] = new SqlParameter("@BookingCode", SqlDbType.Int, 4, "BookingCode");
            insertParams[12] = new SqlParameter("@Busy", SqlDbType.Bit, 1, "Busy");
            insertParams[13] = new SqlParameter("@Private", SqlDbType.Bit, 1, "Private");
            insertParams[14] = new SqlParameter("@Organization_ID", SqlDbType.Int, 4, "Organization_ID");
            insertParams[15] = new SqlParameter("@BookingModelName", SqlDbType.VarChar, 100, "BookingModelName");
            // The parameter is @UseInScheduler, but its source column is UseInSchedular; the
            // DataTable column must keep that spelling for the value to be read.
            insertParams[16] = new SqlParameter("@UseInScheduler", SqlDbType.Bit, 1, "UseInSchedular");
            insertParams[17] = new SqlParameter("@UseInRecall", SqlDbType.Bit, 1, "UseInRecall");
            insertParams[18] = new SqlParameter("@SetToBeCalled", SqlDbType.Bit, 1, "SetToBeCalled");
            insertParams[19] = new SqlParameter("@MoveNextRecall", SqlDbType.Bit, 1, "MoveNextRecall");
            insertParams[20] = new SqlParameter("@UseInCreateInWeb", SqlDbType.Bit, 1, "UseInCreateInWeb");
            insertParams[21] = new SqlParameter("@UseInChangeInWeb", SqlDbType.Bit, 1, "UseInChangeInWeb");
            insertParams[22] = new SqlParameter("@UseInCancelInWeb", SqlDbType.Bit, 1, "UseInCancelInWeb");
            insertParams[23] = new SqlParameter("@ChangeInWebLimit", SqlDbType.VarChar, 10, "ChangeInWebLimit");
            insertParams[24] = new SqlParameter("@OnlineDescription", SqlDbType.VarChar, 300, "OnlineDescription");
            insertParams[25] = new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority");
            insertParams[26] = new SqlParameter("@AutoInvoice", SqlDbType.Bit, 1, "AutoInvoice");

            updateParams = new SqlParameter[27];
            // Update parameters start with the row's id and TS_Booking, followed by the same data
            // columns as the insert minus RegByUser_ID and RegDate.
            updateParams[0] = new SqlParameter("@BookingModelID", SqlDbType.Int, 4, "BookingModelID");
            updateParams[1] = new SqlParameter("@TS_Booking", SqlDbType.Timestamp, 0, "TS_Booking");
            updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[3] = new SqlParameter("@BookingDuration_ID", SqlDbType.Int, 4, "BookingDuration_ID");
            updateParams[4] = new SqlParameter("@Meeting_ID", SqlDbType.Int, 4, "Meeting_ID");
            updateParams[5] = new SqlParameter("@BookingCategory_GUID", SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            // Only RevDate is passed on update, so the procedure receives the revision date but
            // not the registration date.
            updateParams[6] = new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "RevDate", DataRowVersion.Current, "");
            updateParams[7] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            updateParams[8] = new SqlParameter("@AllDayEvent", SqlDbType.Bit, 1, "AllDayEvent");
            updateParams[9] = new SqlParameter("@IsRecurring", SqlDbType.Bit, 1, "IsRecurring");
            updateParams[10] = new SqlParameter("@Description", SqlDbType.VarChar, 300, "Description");
            updateParams[11] = new SqlParameter("@BookingCode", SqlDbType.Int, 4, "BookingCode");
            updateParams[12] = new SqlParameter("@Busy", SqlDbType.Bit, 1, "Busy");
            updateParams[13] = new SqlParameter("@Private", SqlDbType.Bit, 1, "Private");
            updateParams[14] = new SqlParameter("@Organization_ID", SqlDbType.Int, 4, "Organization_ID");
            updateParams[15] = new SqlParameter("@BookingModelName", SqlDbType.VarChar, 100, "BookingModelName");
            updateParams[16] = new SqlParameter("@UseInScheduler", SqlDbType.Bit, 1, "UseInSchedular");
            updateParams[17] = new SqlParameter("@UseInRecall", SqlDbType.Bit, 1, "UseInRecall");
            updateParams[18] = new SqlParameter("@SetToBeCalled", SqlDbType.Bit, 1, "SetToBeCalled");
            updateParams[19] = new SqlParameter("@MoveNextRecall", SqlDbType.Bit, 1, "MoveNextRecall");
            updateParams[20] = new SqlParameter("@UseInCreateInWeb", SqlDbType.Bit, 1, "UseInCreateInWeb");
            updateParams[21] = new SqlParameter("@UseInChangeInWeb", SqlDbType.Bit, 1, "UseInChangeInWeb");
            updateParams[22] = new SqlParameter("@UseInCancelInWeb", SqlDbType.Bit, 1, "UseInCancelInWeb");
            updateParams[23] = new SqlParameter("@ChangeInWebLimit", SqlDbType.VarChar, 10, "ChangeInWebLimit");
            updateParams[24] = new SqlParameter("@OnlineDescription", SqlDbType.VarChar, 300, "OnlineDescription");
            updateParams[25] = new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority");
            updateParams[26] = new SqlParameter("@AutoInvoice", SqlDbType.Bit, 1, "AutoInvoice");

            // These are stored procedure names, matching the StoredProcedure command type below;
            // the parameter names above must match the procedures' own.
            this.InsertString = "InsertBookingModel";
            this.UpdateString = "UpdateBookingModel";
            this.DeleteString = ""; 
            this.SourceTable = "BookingModel";           
            this.CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            finally
            {
                Decrypt(updatedDataSet, "BookingModel", "Description", "", false);
            }
            return updatedDataSet;
        }

        /// <summary>
        /// Deletes lnkBookingTreatment rows, the treatment links that the dynamic getters load as a
        /// child table of BookingModel, through the DeletelnkBookingTreatment procedure keyed on
        /// lnkBookingTreatmentID.
        /// </summary>
        public virtual DataSet DeletelnkBookingTreatmentToSource(DataSet updatedDataSet)
        {

            deleteParams = new SqlParameter[1];
            // The id is read from the row's Current version, as in the BookingCategory delete.
            deleteParams[0] = new SqlParameter("@lnkBookingTreatmentID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "lnkBookingTreatmentID", DataRowVersion.Current, "");


            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DeletelnkBookingTreatment";
            // SourceTable names lnkBookingTreatment as the table this call saves, separate from
            // BookingModel in the same DataSet.
            this.SourceTable = "lnkBookingTreatment";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

    }
}
