/*
 * Writes scheduler bookings, their treatment links and recall-card notification batches from an
 * ADO.NET DataSet to SQL Server, using the save machinery inherited from OPUSModifier. Every
 * method follows the same pattern. It assigns the shared instance fields insertParams,
 * updateParams, deleteParams, InsertString, UpdateString, DeleteString, SourceTable and CmdType,
 * then calls SaveData, so these fields must be set again before each SaveData call and calls on
 * one instance must not overlap. The two booking methods also capture the pending Booking changes
 * before saving; after the save they pass the derived notification rows to
 * SaveBookingNotification, which reuses the same fields for a second save. Parameters name
 * DataTable columns as their source, so column names in the DataSet must match those strings
 * exactly.
 */
namespace OPUS.DataAccess.Scheduler {
    
    
    /// <summary>
    /// Modifikasjonsklasse for Booking
    /// </summary>
    public class BookingModifier : OPUS.DataAccess.General.OPUSModifier {
        /// <summary>
        /// Adds nothing beyond base(). Every command setting is assigned inside each method just
        /// before its SaveData call.
        /// </summary>
        public BookingModifier() : 
                base() {
        }
        
        /// <summary>
        /// Metode for å slette Booking
        /// </summary>
        public virtual System.Data.DataSet DeleteBookingToSource(System.Data.DataSet updatedDataSet) {
            // A fresh collection is made on each call, so changes detected in one save never carry
            // over into the next.
            OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler.BookingNotificationSyncCollection colNotification = new OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler.BookingNotificationSyncCollection();
            // GetChanges returns a copy of only the added, modified and deleted rows, taken here
            // while the deletions are still pending. It returns null when the DataSet has no
            // changes, so this line needs at least one pending change, and the copy must contain a
            // table named Booking.
            colNotification.DetectChanges(updatedDataSet.GetChanges().Tables["Booking"]);

            // DeleteBooking receives three input parameters read from each deleted row: the key
            // BookingID, the row timestamp TS_Booking, and BookingHistoryNewBookingID. Only
            // deleteParams is rebuilt here. The lines below choose the procedure name and the
            // source table.
            this.deleteParams = new System.Data.SqlClient.SqlParameter[3];
            // This longer constructor sets direction Input, not nullable, precision 10, scale 0
            // and the Current row version explicitly. The shorter forms on the next lines rely on
            // the library defaults for these settings.
            this.deleteParams[0] = new System.Data.SqlClient.SqlParameter("@BookingID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, 10, 0, "BookingID", System.Data.DataRowVersion.Current, "");
            this.deleteParams[1] = new System.Data.SqlClient.SqlParameter("@TS_Booking", System.Data.SqlDbType.Timestamp, 0, "TS_Booking");
            this.deleteParams[2] = new System.Data.SqlClient.SqlParameter("@BookingHistoryNewBookingID", System.Data.SqlDbType.Int, 4, "BookingHistoryNewBookingID");
            this.InsertString = "";
            this.UpdateString = "";
            // Because CmdType is StoredProcedure, this string is the name of a procedure, not SQL
            // text.
            this.DeleteString = "DeleteBooking";
            this.SourceTable = "Booking";
            this.CmdType = System.Data.CommandType.StoredProcedure;
            // The save runs before the notification step. The change copy used for comparison was
            // taken earlier, but GetNotificationData reads the DataSet as it stands after
            // SaveData.
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            System.Data.DataSet notificationTable = colNotification.GetNotificationData(updatedDataSet);
            // This call must follow the booking save, because SaveBookingNotification overwrites
            // insertParams, InsertString, SourceTable and CmdType with its own notification
            // settings.
            this.SaveBookingNotification(notificationTable);
            // Returns the same DataSet instance that was passed in, not a new one.
            return updatedDataSet;
        }
        
        /// <summary>
        /// Metode for å oppdatere Booking
        /// </summary>
        public virtual System.Data.DataSet UpdateBookingToSource(System.Data.DataSet updatedDataSet) {
            // A new notification collection is created for this save only. It follows the same
            // detect-before, build-after flow as DeleteBookingToSource.
            OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler.BookingNotificationSyncCollection colNotification = new OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler.BookingNotificationSyncCollection();
            // The change copy is taken before Encrypt runs, so it keeps Description in plain text
            // while the live rows are encrypted for the save. GetChanges returns null when nothing
            // is pending, so at least one changed row is required here.
            colNotification.DetectChanges(updatedDataSet.GetChanges().Tables["Booking"]);

            // Encrypts the Description column of the Booking table in place. The Description
            // parameters below map to this same column, so the stored procedures receive the
            // encrypted form, sent as VarChar with a declared size of 300.
            this.Encrypt(updatedDataSet, "Booking", "Description", "", false);
            // Thirty-five parameters for InsertBooking. Compared with the update set, inserts also
            // send OriginalBookingID, RegByUser_ID and RegDate. They do not send BookingID,
            // TS_Booking, DeletedByUser_ID or DeletedDate.
            this.insertParams = new System.Data.SqlClient.SqlParameter[35];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@OriginalBookingID", System.Data.SqlDbType.Int, 4, "OriginalBookingID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@BookingDuration_ID", System.Data.SqlDbType.Int, 4, "BookingDuration_ID");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@Meeting_ID", System.Data.SqlDbType.Int, 4, "Meeting_ID");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@BookingCategory_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@RegByUser_ID", System.Data.SqlDbType.Int, 4, "RegByUser_ID");
            // RegDate is passed as DateTime, while RevDate and the other date columns of this
            // table use SmallDateTime.
            this.insertParams[6] = new System.Data.SqlClient.SqlParameter("@RegDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "RegDate", System.Data.DataRowVersion.Current, "");
            this.insertParams[7] = new System.Data.SqlClient.SqlParameter("@RevDate", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "RevDate", System.Data.DataRowVersion.Current, "");
            this.insertParams[8] = new System.Data.SqlClient.SqlParameter("@Duration", System.Data.SqlDbType.Int, 4, "Duration");
            this.insertParams[9] = new System.Data.SqlClient.SqlParameter("@AllDayEvent", System.Data.SqlDbType.Bit, 1, "AllDayEvent");
            this.insertParams[10] = new System.Data.SqlClient.SqlParameter("@IsRecurring", System.Data.SqlDbType.Bit, 1, "IsRecurring");
            this.insertParams[11] = new System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 300, "Description");
            this.insertParams[12] = new System.Data.SqlClient.SqlParameter("@BookingCode", System.Data.SqlDbType.Int, 1, "BookingCode");
            this.insertParams[13] = new System.Data.SqlClient.SqlParameter("@Busy", System.Data.SqlDbType.Bit, 1, "Busy");
            this.insertParams[14] = new System.Data.SqlClient.SqlParameter("@Private", System.Data.SqlDbType.Bit, 1, "Private");
            this.insertParams[15] = new System.Data.SqlClient.SqlParameter("@Actor_ID", System.Data.SqlDbType.Int, 4, "Actor_ID");
            this.insertParams[16] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
            this.insertParams[17] = new System.Data.SqlClient.SqlParameter("@Recall_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Recall_GUID");
            this.insertParams[18] = new System.Data.SqlClient.SqlParameter("@RecallBatch_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "RecallBatch_GUID");
            this.insertParams[19] = new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID");
            // SmallDateTime stores whole minutes only, and SQL Server rounds to the nearest
            // minute. For example, a Start of 10:14:45 is stored as 10:15, and 10:14:20 as 10:14.
            this.insertParams[20] = new System.Data.SqlClient.SqlParameter("@Start", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "Start", System.Data.DataRowVersion.Current, "");
            this.insertParams[21] = new System.Data.SqlClient.SqlParameter("@End", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "End", System.Data.DataRowVersion.Current, "");
            this.insertParams[22] = new System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.SmallInt, 4, "Status");
            this.insertParams[23] = new System.Data.SqlClient.SqlParameter("@SetToBeCalled", System.Data.SqlDbType.Bit, 1, "SetToBeCalled");
            this.insertParams[24] = new System.Data.SqlClient.SqlParameter("@Called", System.Data.SqlDbType.Bit, 1, "Called");
            this.insertParams[25] = new System.Data.SqlClient.SqlParameter("@AnnouncedDidNotTurnedUp", System.Data.SqlDbType.SmallDateTime, 8, "AnnouncedDidNotTurnedUp");
            this.insertParams[26] = new System.Data.SqlClient.SqlParameter("@QuickCallSystem", System.Data.SqlDbType.Bit, 1, "QuickCallSystem");
            this.insertParams[27] = new System.Data.SqlClient.SqlParameter("@DeliveryMessageType", System.Data.SqlDbType.TinyInt, 1, "DeliveryMessageType");
            this.insertParams[28] = new System.Data.SqlClient.SqlParameter("@PatientHasArrived", System.Data.SqlDbType.SmallDateTime, 8, "PatientHasArrived");
            this.insertParams[29] = new System.Data.SqlClient.SqlParameter("@CreatedInWorkScheduleMode", System.Data.SqlDbType.Bit, 1, "CreatedInWorkScheduleMode");
            this.insertParams[30] = new System.Data.SqlClient.SqlParameter("@Deleted_ID", System.Data.SqlDbType.Int, 4, "Deleted_ID");
            this.insertParams[31] = new System.Data.SqlClient.SqlParameter("@SMSReminder", System.Data.SqlDbType.Bit, 1, "SMSReminder");
            this.insertParams[32] = new System.Data.SqlClient.SqlParameter("@BookingModel_ID", System.Data.SqlDbType.Int, 4, "BookingModel_ID");
            this.insertParams[33] = new System.Data.SqlClient.SqlParameter("@ChangeInWeb", System.Data.SqlDbType.Bit, 1, "ChangeInWeb");
            this.insertParams[34] = new System.Data.SqlClient.SqlParameter("@CancelInWeb", System.Data.SqlDbType.Bit, 1, "CancelInWeb");
            // Thirty-six parameters for UpdateBooking. The order differs slightly from the insert
            // set: PatientHasArrived comes before DeliveryMessageType. SqlClient binds stored
            // procedure parameters by name, so the array order does not have to match the
            // procedure's declaration order.
            this.updateParams = new System.Data.SqlClient.SqlParameter[36];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@BookingID", System.Data.SqlDbType.Int, 4, "BookingID");
            // The timestamp value held in the row is passed to UpdateBooking together with the key
            // BookingID.
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@TS_Booking", System.Data.SqlDbType.Timestamp, 0, "TS_Booking");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@BookingDuration_ID", System.Data.SqlDbType.Int, 4, "BookingDuration_ID");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@Meeting_ID", System.Data.SqlDbType.Int, 4, "Meeting_ID");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@BookingCategory_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "BookingCategory_GUID");
            this.updateParams[6] = new System.Data.SqlClient.SqlParameter("@RevDate", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "RevDate", System.Data.DataRowVersion.Current, "");
            this.updateParams[7] = new System.Data.SqlClient.SqlParameter("@Duration", System.Data.SqlDbType.Int, 4, "Duration");
            this.updateParams[8] = new System.Data.SqlClient.SqlParameter("@AllDayEvent", System.Data.SqlDbType.Bit, 1, "AllDayEvent");
            this.updateParams[9] = new System.Data.SqlClient.SqlParameter("@IsRecurring", System.Data.SqlDbType.Bit, 1, "IsRecurring");
            this.updateParams[10] = new System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 300, "Description");
            this.updateParams[11] = new System.Data.SqlClient.SqlParameter("@BookingCode", System.Data.SqlDbType.Int, 1, "BookingCode");
            this.updateParams[12] = new System.Data.SqlClient.SqlParameter("@Busy", System.Data.SqlDbType.Bit, 1, "Busy");
            this.updateParams[13] = new System.Data.SqlClient.SqlParameter("@Private", System.Data.SqlDbType.Bit, 1, "Private");
            this.updateParams[14] = new System.Data.SqlClient.SqlParameter("@Actor_ID", System.Data.SqlDbType.Int, 4, "Actor_ID");
            this.updateParams[15] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
            this.updateParams[16] = new System.Data.SqlClient.SqlParameter("@Recall_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Recall_GUID");
            this.updateParams[17] = new System.Data.SqlClient.SqlParameter("@RecallBatch_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "RecallBatch_GUID");
            this.updateParams[18] = new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID");
            this.updateParams[19] = new System.Data.SqlClient.SqlParameter("@Start", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "Start", System.Data.DataRowVersion.Current, "");
            this.updateParams[20] = new System.Data.SqlClient.SqlParameter("@End", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "End", System.Data.DataRowVersion.Current, "");
            this.updateParams[21] = new System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.SmallInt, 4, "Status");
            this.updateParams[22] = new System.Data.SqlClient.SqlParameter("@SetToBeCalled", System.Data.SqlDbType.Bit, 1, "SetToBeCalled");
            this.updateParams[23] = new System.Data.SqlClient.SqlParameter("@Called", System.Data.SqlDbType.Bit, 1, "Called");
            this.updateParams[24] = new System.Data.SqlClient.SqlParameter("@AnnouncedDidNotTurnedUp", System.Data.SqlDbType.SmallDateTime, 8, "AnnouncedDidNotTurnedUp");
            this.updateParams[25] = new System.Data.SqlClient.SqlParameter("@QuickCallSystem", System.Data.SqlDbType.Bit, 1, "QuickCallSystem");
            this.updateParams[26] = new System.Data.SqlClient.SqlParameter("@PatientHasArrived", System.Data.SqlDbType.SmallDateTime, 8, "PatientHasArrived");
            this.updateParams[27] = new System.Data.SqlClient.SqlParameter("@DeliveryMessageType", System.Data.SqlDbType.TinyInt, 1, "DeliveryMessageType");
            this.updateParams[28] = new System.Data.SqlClient.SqlParameter("@CreatedInWorkScheduleMode", System.Data.SqlDbType.Bit, 1, "CreatedInWorkScheduleMode");
            this.updateParams[29] = new System.Data.SqlClient.SqlParameter("@Deleted_ID", System.Data.SqlDbType.Int, 4, "Deleted_ID");
            this.updateParams[30] = new System.Data.SqlClient.SqlParameter("@SMSReminder", System.Data.SqlDbType.Bit, 1, "SMSReminder");
            this.updateParams[31] = new System.Data.SqlClient.SqlParameter("@BookingModel_ID", System.Data.SqlDbType.Int, 4, "BookingModel_ID");
            this.updateParams[32] = new System.Data.SqlClient.SqlParameter("@ChangeInWeb", System.Data.SqlDbType.Bit, 1, "ChangeInWeb");
            this.updateParams[33] = new System.Data.SqlClient.SqlParameter("@CancelInWeb", System.Data.SqlDbType.Bit, 1, "CancelInWeb");
            // DeletedByUser_ID and DeletedDate are sent only on update. A booking is never
            // inserted with these values.
            this.updateParams[34] = new System.Data.SqlClient.SqlParameter("@DeletedByUser_ID", System.Data.SqlDbType.Int, 4, "DeletedByUser_ID");
            this.updateParams[35] = new System.Data.SqlClient.SqlParameter("@DeletedDate", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, 10, 0, "DeletedDate", System.Data.DataRowVersion.Current, "");
            // Booking rows are inserted and updated through stored procedures. Deletions go
            // through DeleteBookingToSource and its DeleteBooking procedure instead.
            this.InsertString = "InsertBooking";
            this.UpdateString = "UpdateBooking";
            this.DeleteString = "";
            this.SourceTable = "Booking";
            this.CmdType = System.Data.CommandType.StoredProcedure;
            // Only SaveData sits inside the try. If it throws, the exception propagates once the
            // finally block has run, and the notification steps after the block are skipped.
            try {
                this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            } finally {
                // Decrypting here returns plain Description text to the caller. The in-memory rows
                // are decrypted again even if SaveData throws.
                this.Decrypt(updatedDataSet, "Booking", "Description", "", false);
            }
            // Reached only after a successful save. By now Decrypt has run, so GetNotificationData
            // sees Description in plain text again.
            System.Data.DataSet notificationTable = colNotification.GetNotificationData(updatedDataSet);
            this.SaveBookingNotification(notificationTable);
            return updatedDataSet;
        }

        /// <summary>
        /// Metode for å lagre endringsvarsler for Booking
        /// </summary>
        private void SaveBookingNotification(System.Data.DataSet changes) {
            // Runs a second save on the DataSet built by GetNotificationData. Every parameter
            // reads the column of the same name, so that DataSet must offer exactly these column
            // names. Description is declared here with 100 characters, against 300 for the Booking
            // column. On return, the shared fields hold the notification settings, not those of
            // the calling method.
            System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> notificationParams = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter>
            {
                new System.Data.SqlClient.SqlParameter("@ChangedDate", System.Data.SqlDbType.DateTime, 8, "ChangedDate"),
                new System.Data.SqlClient.SqlParameter("@OriginalBooking_Id", System.Data.SqlDbType.Int, 4, "OriginalBooking_Id"),
                new System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 100, "Description"),
                new System.Data.SqlClient.SqlParameter("@Business_Id", System.Data.SqlDbType.Int, 4, "Business_Id"),
                new System.Data.SqlClient.SqlParameter("@Employee_Id", System.Data.SqlDbType.Int, 4, "Employee_Id"),
                new System.Data.SqlClient.SqlParameter("@Patient_Id", System.Data.SqlDbType.Int, 4, "Patient_Id"),
                new System.Data.SqlClient.SqlParameter("@ChangeType", System.Data.SqlDbType.SmallInt, 4, "ChangeType"),
                new System.Data.SqlClient.SqlParameter("@StartDate", System.Data.SqlDbType.DateTime, 8, "StartDate"),
                new System.Data.SqlClient.SqlParameter("@EndDate", System.Data.SqlDbType.DateTime, 8, "EndDate"),
                new System.Data.SqlClient.SqlParameter("@BookingCategory_Id", System.Data.SqlDbType.UniqueIdentifier, 8, "BookingCategory_Id"),
                new System.Data.SqlClient.SqlParameter("@CancellationReason", System.Data.SqlDbType.VarChar, 50, "CancellationReason")
            };
            // ToArray copies the list into the insert parameter array; this method sets no update
            // or delete parameters.
            this.insertParams = notificationParams.ToArray();
            // The batch inserts a notification only for businesses with a granted permission. The
            // subquery looks for a BusinessAPIPermission row where Actor_Id equals @Business_Id,
            // Permission is 'HelseNorge' and IsGranted is 1. If none exists it yields NULL, and
            // ISNULL turns that into 0. For example, a row with Business_Id 7 that has such a
            // permission gets @approved 1 and is inserted. A row with Business_Id 8 and no such
            // permission gets 0 and is skipped without error. More than one matching row makes the
            // scalar subquery raise an error.
            this.InsertString = "DECLARE @approved BIT = ISNULL((SELECT IsGranted FROM BusinessAPIPermission WHERE Actor_Id = @Business_Id AND Permission = 'HelseNorge' AND IsGranted = 1), 0)\r\n" +
                "IF(@approved = 1) BEGIN\r\n" +
                "INSERT INTO [dbo].[BookingNotification]([ChangedDate], [OriginalBooking_Id], [Description], [Business_Id], [Employee_Id], [Patient_Id], [ChangeType], [StartDate], [EndDate], [BookingCategory_Id], [CancellationReason])\r\n" +
                "     VALUES (@ChangedDate, @OriginalBooking_Id, @Description, @Business_Id, @Employee_Id, @Patient_Id, @ChangeType, @StartDate, @EndDate, @BookingCategory_Id, @CancellationReason)\r\n" +
                "END";
            // Notifications are only ever inserted. No update or delete text is prepared for the
            // Notification table.
            this.UpdateString = "";
            this.DeleteString = "";
            // The rows to save come from the table named Notification in the passed DataSet.
            this.SourceTable = "Notification";
            // CommandType.Text is needed here because InsertString is a whole T-SQL batch with a
            // variable and an IF block, not a procedure name.
            this.CmdType = System.Data.CommandType.Text;
            // The notification DataSet is passed here, not the booking DataSet, so the Booking
            // rows are not sent a second time.
            this.SaveData(changes, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
        }
        
        /// <summary>
        /// Metode for å slette lnkBookingTreatment
        /// </summary>
        public virtual System.Data.DataSet DeletelnkBookingTreatmentToSource(System.Data.DataSet updatedDataSet) {
            // Treatment links are deleted one row at a time through DeletelnkBookingTreatment.
            // Only the key lnkBookingTreatmentID is sent, read from each deleted row.
            this.deleteParams = new System.Data.SqlClient.SqlParameter[1];
            this.deleteParams[0] = new System.Data.SqlClient.SqlParameter("@lnkBookingTreatmentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, 10, 0, "lnkBookingTreatmentID", System.Data.DataRowVersion.Current, "");
            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DeletelnkBookingTreatment";
            this.SourceTable = "lnkBookingTreatment";
            this.CmdType = System.Data.CommandType.StoredProcedure;
            // Only deleted lnkBookingTreatment rows are acted on through this method. Inserts and
            // updates go through UpdatelnkBookingTreatmentToSource.
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            return updatedDataSet;
        }
        
        /// <summary>
        /// Metode for å oppdatere lnkBookingTreatment
        /// </summary>
        public virtual System.Data.DataSet UpdatelnkBookingTreatmentToSource(System.Data.DataSet updatedDataSet) {
            // Nine insert parameters and ten update parameters. The update set adds the key
            // lnkBookingTreatmentID used in the WHERE clause. Both commands are text, and
            // SqlClient matches @names in the SQL by name. So the array order need not match the
            // INSERT column list, where PriceList_GUID and OldRecord_ID appear in the opposite
            // order.
            this.insertParams = new System.Data.SqlClient.SqlParameter[9];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@Treatment_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Treatment_GUID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@IsMain", System.Data.SqlDbType.Bit, 1, "IsMain");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@Amount", System.Data.SqlDbType.Decimal, 9, "Amount");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@PriceRateType", System.Data.SqlDbType.TinyInt, 1, "PriceRateType");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@DentalRecord_ID", System.Data.SqlDbType.Int, 4, "DentalRecord_ID");
            this.insertParams[6] = new System.Data.SqlClient.SqlParameter("@OldRecord_ID", System.Data.SqlDbType.Int, 4, "OldRecord_ID");
            this.insertParams[7] = new System.Data.SqlClient.SqlParameter("@PriceList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "PriceList_GUID");
            this.insertParams[8] = new System.Data.SqlClient.SqlParameter("@InsurancePriceList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "InsurancePriceList_GUID");
            this.updateParams = new System.Data.SqlClient.SqlParameter[10];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@lnkBookingTreatmentID", System.Data.SqlDbType.Int, 4, "lnkBookingTreatmentID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@Treatment_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Treatment_GUID");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@IsMain", System.Data.SqlDbType.Bit, 1, "IsMain");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@Amount", System.Data.SqlDbType.Decimal, 9, "Amount");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@PriceRateType", System.Data.SqlDbType.TinyInt, 1, "PriceRateType");
            this.updateParams[6] = new System.Data.SqlClient.SqlParameter("@DentalRecord_ID", System.Data.SqlDbType.Int, 4, "DentalRecord_ID");
            this.updateParams[7] = new System.Data.SqlClient.SqlParameter("@OldRecord_ID", System.Data.SqlDbType.Int, 4, "OldRecord_ID");
            this.updateParams[8] = new System.Data.SqlClient.SqlParameter("@PriceList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "PriceList_GUID");
            this.updateParams[9] = new System.Data.SqlClient.SqlParameter("@InsurancePriceList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "InsurancePriceList_GUID");
            // InsertString is built by appending pieces to an empty start, so every later line
            // adds to this text rather than replacing it.
            this.InsertString = "";
            // The INSERT is followed, in the same batch, by a SELECT of the new row. The batch's
            // first result set is the stored link row plus its lookup columns: Name, Text, colour,
            // treatment code and price code.
            this.InsertString = (this.InsertString + "INSERT INTO lnkBookingTreatment(Booking_ID, Treatment_GUID, IsMain, Amount, PriceRateType" +
                    ", DentalRecord_ID, PriceList_GUID, OldRecord_ID, InsurancePriceList_GUID)\n");
            this.InsertString = (this.InsertString + "VALUES(@Booking_ID, @Treatment_GUID, @IsMain, @Amount, @PriceRateType, @DentalRecord_" +
                    "ID, @PriceList_GUID, @OldRecord_ID, @InsurancePriceList_GUID)\n");
            this.InsertString = (this.InsertString + "\n");
            this.InsertString = (this.InsertString + "\n");
            // Name falls back to Text when Treatment.Name is an empty string, taking characters 1
            // to 20. For example, a Text of 'Root canal treatment, molar' gives 'Root canal
            // treatment'. If Text is NULL, ISNULL substitutes twenty spaces. A NULL Name does not
            // match '' and is returned as NULL.
            this.InsertString = (this.InsertString + "SELECT lnkBookingTreatment.* ,CASE Treatment.Name WHEN \'\' THEN SUBSTRING(ISNULL(Treatme" +
                    "nt.Text, \'                    \'), 1, 20) ELSE Treatment.Name END AS [Name], [Text], Print" +
                    "outText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID" +
                    ", OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Trea" +
                    "tment.TreatmentCode_ID, Price.PriceCode, ItemCode.ItemCodeGroup_ID \n");
            // Every INNER JOIN must find a match, or the SELECT returns no row. The link's
            // Booking_ID must exist as a BookingModelID. The treatment, its treatment code, the
            // item code and that item code's group must all exist.
            this.InsertString = (this.InsertString + "FROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = l" +
                    "nkBookingTreatment.Booking_ID \n");
            this.InsertString = (this.InsertString + "INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID" +
                    " \n");
            this.InsertString = (this.InsertString + "INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode" +
                    "_ID \n");
            // ItemCode is matched by having an ItemCodeID equal to the TreatmentCodeID, not
            // through a separate foreign key column.
            this.InsertString = (this.InsertString + "INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n");
            this.InsertString = (this.InsertString + "INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupI" +
                    "D \n");
            // Price is a LEFT JOIN, so PriceCode is NULL when no price matches. @@IDENTITY is the
            // last identity value created in this session in any scope. The SELECT therefore finds
            // the link row just inserted, provided no other identity value was generated in the
            // session after the INSERT.
            this.InsertString = (this.InsertString + "LEFT JOIN Price ON Price.PriceGUID = Price_GUID  WHERE lnkBookingTreatmentID = @@Id" +
                    "entity \n");
            this.UpdateString = "";
            // UPDATE, then SELECT, in one batch, mirroring the insert text. All nine data columns
            // are overwritten from the row. The SELECT then rereads the row by
            // @lnkBookingTreatmentID, with the same joins and Name fallback as the insert.
            this.UpdateString = (this.UpdateString + "\tUPDATE lnkBookingTreatment\n");
            this.UpdateString = (this.UpdateString + "\tSET Booking_ID = @Booking_ID, Treatment_GUID = @Treatment_GUID, IsMain = @IsMain" +
                    ", Amount = @Amount, PriceRateType = @PriceRateType, DentalRecord_ID = @DentalRecord" +
                    "_ID,PriceList_GUID =  @PriceList_GUID, OldRecord_ID = @OldRecord_ID, InsurancePriceLis" +
                    "t_GUID = @InsurancePriceList_GUID " +
                    "\n");
            this.UpdateString = (this.UpdateString + "\tWHERE lnkBookingTreatmentID = @lnkBookingTreatmentID\n");
            this.UpdateString = (this.UpdateString + "\n");
            // Same lookup columns as after the insert, so an updated row and a new row come back
            // with the same shape.
            this.UpdateString = (this.UpdateString + "\tSELECT lnkBookingTreatment.* ,CASE Treatment.Name WHEN \'\' THEN SUBSTRING(ISNULL(Tr" +
                    "eatment.Text, \'                    \'), 1, 20) ELSE Treatment.Name END AS [Name], [Text]" +
                    ", PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalReco" +
                    "rd_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, " +
                    "Treatment.TreatmentCode_ID, Price.PriceCode, ItemCode.ItemCodeGroup_ID \n");
            this.UpdateString = (this.UpdateString + "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelI" +
                    "D = lnkBookingTreatment.Booking_ID \n");
            this.UpdateString = (this.UpdateString + "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GU" +
                    "ID \n");
            this.UpdateString = (this.UpdateString + "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCod" +
                    "e_ID \n");
            this.UpdateString = (this.UpdateString + "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n");
            this.UpdateString = (this.UpdateString + "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGro" +
                    "upID \n");
            this.UpdateString = (this.UpdateString + "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  WHERE lnkBookingTreatmentID =  @" +
                    "lnkBookingTreatmentID\n");
            this.DeleteString = "";
            this.SourceTable = "lnkBookingTreatment";
            // These link commands are plain SQL text, unlike the stored procedures used for
            // bookings. Deletions are handled by DeletelnkBookingTreatmentToSource.
            this.CmdType = System.Data.CommandType.Text;
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Saves a recall-card print run in three steps on the same DataSet. First the Booking rows
        /// go to BookingObject, then the AppointmentNotificationBatch rows, then the
        /// lnkBookingNotification rows. Each step reassigns the shared fields before its SaveData
        /// call. If an earlier step throws, the later tables are not saved.
        /// </summary>
        public virtual System.Data.DataSet UpdateBatchPrintForRecalCard(System.Data.DataSet updatedDataSet)
        {
            // First step: only Called and DeliveryMessageType are written, keyed by BookingID,
            // from the DataSet's Booking table into the BookingObject table. All other booking
            // columns stay as they are in the database. No insert text is prepared for this step.
            this.updateParams = new System.Data.SqlClient.SqlParameter[3];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@BookingID", System.Data.SqlDbType.Int, 4, "BookingID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@Called", System.Data.SqlDbType.Bit, 1, "Called");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@DeliveryMessageType", System.Data.SqlDbType.TinyInt, 1, "DeliveryMessageType");
            this.InsertString = "";
            this.UpdateString = "UPDATE BookingObject SET Called = @Called, DeliveryMessageType = @DeliveryMessageType WHERE Booking" +
                "ID = @BookingID";
            this.DeleteString = "";

            this.SourceTable = "Booking";
            this.CmdType = System.Data.CommandType.Text;
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

            // Second step: the batch header. Updates send the key and its timestamp but not Start
            // and End. Inserts send Start and End but no key or timestamp, so a batch's period can
            // be set only when it is inserted.
            this.updateParams = new System.Data.SqlClient.SqlParameter[10];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatchID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatchID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@TS_AppointmentNotificationBatch", System.Data.SqlDbType.Timestamp, 8, "TS_AppointmentNotificationBatch");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@User_ID", System.Data.SqlDbType.Int, 4, "User_ID");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@EconomyMail", System.Data.SqlDbType.Bit, 1, "EconomyMail");
            this.updateParams[6] = new System.Data.SqlClient.SqlParameter("@PostagePaid", System.Data.SqlDbType.Bit, 1, "PostagePaid");
            this.updateParams[7] = new System.Data.SqlClient.SqlParameter("@NotificationType", System.Data.SqlDbType.TinyInt, 1, "NotificationType");
            this.updateParams[8] = new System.Data.SqlClient.SqlParameter("@Headline", System.Data.SqlDbType.VarChar, 50, "Headline");
            this.updateParams[9] = new System.Data.SqlClient.SqlParameter("@NotificationText", System.Data.SqlDbType.VarChar, 1000, "NotificationText");
            this.insertParams = new System.Data.SqlClient.SqlParameter[10];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@User_ID", System.Data.SqlDbType.Int, 4, "User_ID");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@Start", System.Data.SqlDbType.DateTime, 8, "Start");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@End", System.Data.SqlDbType.DateTime, 8, "End");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@EconomyMail", System.Data.SqlDbType.Bit, 1, "EconomyMail");
            this.insertParams[6] = new System.Data.SqlClient.SqlParameter("@PostagePaid", System.Data.SqlDbType.Bit, 1, "PostagePaid");
            this.insertParams[7] = new System.Data.SqlClient.SqlParameter("@NotificationType", System.Data.SqlDbType.TinyInt, 1, "NotificationType");
            this.insertParams[8] = new System.Data.SqlClient.SqlParameter("@Headline", System.Data.SqlDbType.VarChar, 50, "Headline");
            this.insertParams[9] = new System.Data.SqlClient.SqlParameter("@NotificationText", System.Data.SqlDbType.VarChar, 1000, "NotificationText");
            // Batch rows go through stored procedures, so CmdType switches back to StoredProcedure
            // for this step only.
            this.InsertString = "InsertAppointmentNotificationBatch";
            this.UpdateString = "UpdateAppointmentNotificationBatch";
            this.DeleteString = "";

            this.SourceTable = "AppointmentNotificationBatch";
            this.CmdType = System.Data.CommandType.StoredProcedure;
            // The batch table is saved before the link table. The link rows refer to a batch
            // through AppointmentNotificationBatch_ID.
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

            // Third step: one outcome row per booking in the batch, holding the CallingCardError,
            // EmailError and SMSError texts and ActualNotification. A row is identified by the
            // pair Booking_ID and AppointmentNotificationBatch_ID, which the UPDATE uses in its
            // WHERE clause and never changes.
            this.insertParams = new System.Data.SqlClient.SqlParameter[6];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");
            this.updateParams = new System.Data.SqlClient.SqlParameter[6];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");
            this.InsertString = "INSERT INTO lnkBookingNotification(Booking_ID, AppointmentNotificationBatch_ID, CallingCa" +
                "rdError, EmailError, SMSError, ActualNotification) VALUES(@Booking_ID, @Appointmen" +
                "tNotificationBatch_ID, @CallingCardError, @EMailError, @SMSError, @ActualNotificat" +
                "ion)";
            // Only the three error texts and ActualNotification can change on update. Moving a row
            // to another booking or batch takes a delete and a new insert.
            this.UpdateString = "UPDATE lnkBookingNotification SET CallingCardError = @CallingCardError, EmailErro" +
                "r = @EmailError, SMSError = @SMSError, ActualNotification = @ActualNotification WH" +
                "ERE Booking_ID = @Booking_ID AND AppointmentNotificationBatch_ID = @AppointmentNot" +
                "ificationBatch_ID";
            this.DeleteString = "";
            this.SourceTable = "lnkBookingNotification";
            this.CmdType = System.Data.CommandType.Text;
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Same as UpdateBatchPrintForRecalCard without the AppointmentNotificationBatch step. Only
        /// the BookingObject flags and the lnkBookingNotification rows are saved. Any batch that
        /// the link rows refer to by AppointmentNotificationBatch_ID is not written by this method.
        /// </summary>
        public virtual System.Data.DataSet UpdateOnlyBatchPrintForRecallCard(System.Data.DataSet updatedDataSet)
        {
            // The same two-column BookingObject update as the first step of
            // UpdateBatchPrintForRecalCard, read from the DataSet's Booking table.
            this.updateParams = new System.Data.SqlClient.SqlParameter[3];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@BookingID", System.Data.SqlDbType.Int, 4, "BookingID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@Called", System.Data.SqlDbType.Bit, 1, "Called");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@DeliveryMessageType", System.Data.SqlDbType.TinyInt, 1, "DeliveryMessageType");
            this.InsertString = "";
            this.UpdateString = "UPDATE BookingObject SET Called = @Called, DeliveryMessageType = @DeliveryMessageType WHERE Bookin" +
                "gID = @BookingID";
            this.DeleteString = "";

            this.SourceTable = "Booking";
            this.CmdType = System.Data.CommandType.Text;

            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

            // The link-table settings here match the last step of UpdateBatchPrintForRecalCard and
            // UpdateLnkBookingNotification; a change to the SQL or parameters belongs in all
            // three.
            this.insertParams = new System.Data.SqlClient.SqlParameter[6];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");
            this.updateParams = new System.Data.SqlClient.SqlParameter[6];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");
            this.InsertString = "INSERT INTO lnkBookingNotification(Booking_ID, AppointmentNotificationBatch_ID, CallingCa" +
                "rdError, EmailError, SMSError, ActualNotification) VALUES(@Booking_ID, @Appointmen" +
                "tNotificationBatch_ID, @CallingCardError, @EMailError, @SMSError, @ActualNotificat" +
                "ion)";
            this.UpdateString = "UPDATE lnkBookingNotification SET CallingCardError = @CallingCardError, EmailErro" +
                "r = @EmailError, SMSError = @SMSError, ActualNotification = @ActualNotification WH" +
                "ERE Booking_ID = @Booking_ID AND AppointmentNotificationBatch_ID = @AppointmentNot" +
                "ificationBatch_ID";
            this.DeleteString = "";
            this.SourceTable = "lnkBookingNotification";
            this.CmdType = System.Data.CommandType.Text;
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Metode for å oppdatere lnkBookingNotification
        /// </summary>
        public virtual System.Data.DataSet UpdateLnkBookingNotification(System.Data.DataSet updatedDataSet)
        {
            // Saves only the lnkBookingNotification table, with the same parameters and SQL as the
            // last step of the two recall-card methods. On update, rows are matched by Booking_ID
            // together with AppointmentNotificationBatch_ID.
            this.insertParams = new System.Data.SqlClient.SqlParameter[6];
            this.insertParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.insertParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.insertParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.insertParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.insertParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.insertParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");
            this.updateParams = new System.Data.SqlClient.SqlParameter[6];
            this.updateParams[0] = new System.Data.SqlClient.SqlParameter("@Booking_ID", System.Data.SqlDbType.Int, 4, "Booking_ID");
            this.updateParams[1] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatch_ID", System.Data.SqlDbType.Int, 4, "AppointmentNotificationBatch_ID");
            this.updateParams[2] = new System.Data.SqlClient.SqlParameter("@CallingCardError", System.Data.SqlDbType.VarChar, 255, "CallingCardError");
            this.updateParams[3] = new System.Data.SqlClient.SqlParameter("@EmailError", System.Data.SqlDbType.VarChar, 255, "EmailError");
            this.updateParams[4] = new System.Data.SqlClient.SqlParameter("@SMSError", System.Data.SqlDbType.VarChar, 255, "SMSError");
            this.updateParams[5] = new System.Data.SqlClient.SqlParameter("@ActualNotification", System.Data.SqlDbType.TinyInt, 1, "ActualNotification");

            this.InsertString = "INSERT INTO lnkBookingNotification(Booking_ID, AppointmentNotificationBatch_ID, CallingCa" +
                "rdError, EmailError, SMSError, ActualNotification) VALUES(@Booking_ID, @Appointmen" +
                "tNotificationBatch_ID, @CallingCardError, @EMailError, @SMSError, @ActualNotificat" +
                "ion)";

            this.UpdateString = "UPDATE lnkBookingNotification SET CallingCardError = @CallingCardError, EmailErro" +
                "r = @EmailError, SMSError = @SMSError, ActualNotification = @ActualNotification WH" +
                "ERE Booking_ID = @Booking_ID AND AppointmentNotificationBatch_ID = @AppointmentNot" +
                "ificationBatch_ID";

            this.DeleteString = "";

            this.SourceTable = "lnkBookingNotification";
            this.CmdType = System.Data.CommandType.Text;
            // Nothing else in the DataSet is written here: SourceTable limits this save to the
            // link table.
            this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Metode for å slette en rad fra tabellen lnkBookingNotification for en gitt
        /// AppointmentNotificationBatch og Booking
        /// </summary>
        public virtual int DeleteLnkBookingNotificationForRecall(int batchId, long bookingId)
        {
            // Deletes by the values passed in rather than from DataSet rows. The parameters carry
            // batchId and bookingId directly instead of naming source columns, and the
            // parameterless SaveData overload is used, with its int result returned. Only
            // DeleteString, deleteParams and CmdType are assigned before that call.
            this.DeleteString = "DELETE FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = @AppointmentNotificationBatchID AND Booking_ID = @BookingID";
            this.deleteParams = new System.Data.SqlClient.SqlParameter[2];
            // SqlParameter(name, value) infers the SQL type from the value's CLR type. An int
            // becomes Int and a long becomes BigInt, so @BookingID is sent as BigInt.
            this.deleteParams[0] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatchID", batchId);
            this.deleteParams[1] = new System.Data.SqlClient.SqlParameter("@BookingID", bookingId);
            this.CmdType = System.Data.CommandType.Text;
            return this.SaveData();
        }

        /// <summary>
        /// Metode for å slette alle rader fra tabellen lnkBookingNotification for en gitt
        /// AppointmentNotificationBatch
        /// </summary>
        public virtual int DeleteLnkBookingNotificationForRecall(int batchId)
        {
            // Removes every link row of the batch, whatever booking it belongs to. If the batch
            // has no link rows, the DELETE simply affects none.
            this.DeleteString = "DELETE FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = @AppointmentNotificationBatchID";
            this.deleteParams = new System.Data.SqlClient.SqlParameter[1];
            this.deleteParams[0] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatchID", batchId);
            this.CmdType = System.Data.CommandType.Text;
            return this.SaveData();
        }

        /// <summary>
        /// Metode for å slette en rad fra tabellen AppointmentNotificationBatch
        /// </summary>
        public virtual int DeleteAppointmentNotificationBatchForRecall(int batchId)
        {
            // Deletes only the batch row itself. Its lnkBookingNotification rows are not touched
            // here; the one-argument DeleteLnkBookingNotificationForRecall removes those.
            this.DeleteString = "DELETE FROM AppointmentNotificationBatch WHERE AppointmentNotificationBatchID = @AppointmentNotificationBatchID";
            this.deleteParams = new System.Data.SqlClient.SqlParameter[1];
            this.deleteParams[0] = new System.Data.SqlClient.SqlParameter("@AppointmentNotificationBatchID", batchId);
            this.CmdType = System.Data.CommandType.Text;
            return this.SaveData();
        }
    }
}
