using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Bookings of the clinic database (view Booking over BaseBookingObject and BookingObject), through
    /// the stored procedures the desktop program creates (SelectBookingModelDynamicByID, InsertBooking,
    /// UpdateBooking) in the way its own online booking controller calls them. Holds the members the
    /// callers use.
    /// </summary>
    public class BookingDAC : BaseDAC
    {
        /// <summary>Booking.Status of a booked appointment (3 is cancelled).</summary>
        private const short BookedStatus = 1;
        private const short CancelledStatus = 3;

        /// <summary>
        /// The booking row with the columns the callers read besides the view's own: the booking
        /// model's id and UseInCancelInWeb, and the category's Description and BookingCode.
        /// </summary>
        private const string SelectBookingQuery = @"
SELECT b.*, bm.BookingModelID, bm.UseInCancelInWeb, bc.Description AS CategoryDescription, bc.BookingCode AS CategoryCode
  FROM Booking AS b
  LEFT JOIN BookingModel AS bm ON bm.BookingModelID = b.BookingModel_ID
  LEFT JOIN BookingCategory AS bc ON bc.BookingCategoryGUID = b.BookingCategory_GUID
";

        /// <summary>The parameters of UpdateBooking, each taken from the booking row's column of that name.</summary>
        private static readonly string[] UpdateBookingColumns =
        {
            "BookingID", "TS_Booking", "Business_ID", "BookingDuration_ID", "Meeting_ID", "BookingCategory_GUID", "Duration",
            "AllDayEvent", "IsRecurring", "Description", "BookingCode", "Busy", "Private", "Actor_ID", "RespEmployee_ID",
            "Recall_GUID", "RecallBatch_GUID", "Resource_ID", "Start", "End", "Status", "SetToBeCalled", "Called",
            "AnnouncedDidNotTurnedUp", "QuickCallSystem", "PatientHasArrived", "DeliveryMessageType",
            "CreatedInWorkScheduleMode", "Deleted_ID", "SMSReminder", "BookingModel_ID", "ChangeInWeb", "CancelInWeb",
            "DeletedByUser_ID", "DeletedDate"
        };

        private readonly ConnectionString _connectionString;

        public BookingDAC(ConnectionString connectionString) : base(connectionString)
        {
            _connectionString = connectionString;
        }

        /// <summary>
        /// Registers that the patient of the booking has arrived, at the current time.
        /// </summary>
        public void MarkPatientAsArrived(Booking booking)
        {
            ExecuteNonQuery("UPDATE Booking SET PatientHasArrived = GETDATE() WHERE BookingID = @bookingId",
                new SqlParameter("@bookingId", booking.ID));
        }

        /// <summary>
        /// Table "Booking": the booking row (empty when there is no such booking).
        /// </summary>
        public DataSet GetBookingByID(int bookingId)
        {
            var ds = ExecuteQuery(SelectBookingQuery + " WHERE b.BookingID = @bookingId", new SqlParameter("@bookingId", bookingId));
            ds.Tables[0].TableName = "Booking";
            return ds;
        }

        /// <summary>
        /// Table 0: the booking model (SelectBookingModelByID); table 1: its periods.
        /// </summary>
        public DataSet SelectBookingModelDynamicByID(int bookingModelId)
        {
            return ExecuteQuery("SelectBookingModelDynamicByID", new List<SqlParameter>
            {
                new SqlParameter("@BookingModelID", bookingModelId),
                new SqlParameter("@Period", true),
                new SqlParameter("@Treatment", false)
            }, CommandType.StoredProcedure);
        }

        /// <summary>
        /// Books the time slot for the patient after the booking model's row (its category, code,
        /// duration and online rights); the message is stored encrypted in Description. Returns the
        /// new booking row (SelectBookingByID).
        /// </summary>
        public DataSet InsertBooking(TimeSlot timeSlot, int patientId, DataTable bookingModel, int auditUserId, int? originalBookingId, string message)
        {
            var model = bookingModel.Rows[0];
            return ExecuteQuery("InsertBooking", BookingParameters(timeSlot, patientId, auditUserId, originalBookingId, message,
                model["BookingDuration_ID"], model["Meeting_ID"], model["BookingCategory_GUID"], model["Duration"],
                model["AllDayEvent"], model["IsRecurring"], model["BookingCode"], model["Busy"], model["Private"],
                timeSlot.TreatmentID, model["UseInChangeInWeb"], model["UseInCancelInWeb"]), CommandType.StoredProcedure);
        }

        /// <summary>
        /// Books the new time slot for the patient after the earlier booking's row (its category,
        /// code and online rights), with the new slot's length. Returns the new booking row.
        /// </summary>
        public DataSet InsertBookingFromPrevious(TimeSlot newTimeSlot, int patientId, DataTable previousBooking, int auditUserId, int? originalBookingId, string message)
        {
            var previous = previousBooking.Rows[0];
            return ExecuteQuery("InsertBooking", BookingParameters(newTimeSlot, patientId, auditUserId, originalBookingId, message,
                previous["BookingDuration_ID"], previous["Meeting_ID"], previous["BookingCategory_GUID"], (int)newTimeSlot.Duration.TotalMinutes,
                previous["AllDayEvent"], previous["IsRecurring"], previous["BookingCode"], previous["Busy"], previous["Private"],
                previous["BookingModel_ID"], previous["ChangeInWeb"], previous["CancelInWeb"]), CommandType.StoredProcedure);
        }

        /// <summary>
        /// Writes the booking row of table "Booking" back (UpdateBooking matches its TS_Booking, so
        /// a row changed meanwhile is left as it is).
        /// </summary>
        public void UpdateBooking(DataSet booking)
        {
            var row = booking.Tables["Booking"].Rows[0];
            var parameters = UpdateBookingColumns.Select(column => new SqlParameter("@" + column, row[column])).ToList();
            ExecuteNonQuery("UpdateBooking", parameters, CommandType.StoredProcedure);
        }

        /// <summary>
        /// The patient's bookings that are not cancelled: all of them for PastAndFuture; those still
        /// to come for the other modes, and of these only the ones that can be changed or cancelled
        /// online for AvailableBookings.
        /// </summary>
        public IEnumerable<Booking> GetBookingsForPatient(DataSet patientData, object patientId, BookingSelectionModeEnum selectionMode)
        {
            var where = " WHERE b.Actor_ID = @patientId AND b.Status <> @cancelled";
            if (selectionMode != BookingSelectionModeEnum.PastAndFuture)
                where += " AND b.[Start] >= GETDATE()";
            if (selectionMode == BookingSelectionModeEnum.AvailableBookings)
                where += " AND (b.ChangeInWeb = 1 OR b.CancelInWeb = 1)";

            var ds = ExecuteQuery(SelectBookingQuery + where + " ORDER BY b.[Start]", new List<SqlParameter>
            {
                new SqlParameter("@patientId", patientId),
                new SqlParameter("@cancelled", CancelledStatus)
            });

            var databaseId = new DatabaseCompatibilityDAC(_connectionString).GetDatabaseID();
            return ds.Tables[0].Rows.Cast<DataRow>().Select(row => ToBooking(row, databaseId)).ToList();
        }

        private static Booking ToBooking(DataRow row, Guid databaseId)
        {
            var timeSlot = new TimeSlot((DateTime)row["Start"], (DateTime)row["End"])
            {
                RallavikDatabaseID = databaseId,
                ResourceId = row.Field<int?>("Resource_ID").GetValueOrDefault(),
                ClinicID = (int)row["Business_ID"],
                ClinicianID = (int)row["RespEmployee_ID"],
                TreatmentID = row.Field<int?>("BookingModelID").GetValueOrDefault()
            };

            return new Booking
            {
                ID = (int)row["BookingID"],
                BusinessId = (int)row["Business_ID"],
                PatientID = (int)row["Actor_ID"],
                TimeSlot = timeSlot,
                AllowsReschedule = row.Field<bool?>("ChangeInWeb").GetValueOrDefault(),
                AllowsCancel = row.Field<bool?>("CancelInWeb").GetValueOrDefault(),
                Description = row["Description"] as string,
                Message = row["Description"] is string description ? SchedulerCrypto.Decrypt(description) : null,
                CategoryDescription = row["CategoryDescription"] as string,
                CategoryCode = row.Field<int?>("CategoryCode").GetValueOrDefault(),
                BookingCategoryId = row["BookingCategory_GUID"] as Guid?,
                EmployeeId = row["RegByUser_ID"] == DBNull.Value ? 0 : Convert.ToInt32(row["RegByUser_ID"]),
                ChangedDate = row["RevDate"] == DBNull.Value ? default(DateTime) : Convert.ToDateTime(row["RevDate"])
            };
        }

        private static List<SqlParameter> BookingParameters(TimeSlot timeSlot, int patientId, int auditUserId, int? originalBookingId, string message,
            object bookingDurationId, object meetingId, object bookingCategoryGuid, object duration, object allDayEvent, object isRecurring,
            object bookingCode, object busy, object isPrivate, object bookingModelId, object changeInWeb, object cancelInWeb)
        {
            return new List<SqlParameter>
            {
                new SqlParameter("@Business_ID", timeSlot.ClinicID),
                new SqlParameter("@OriginalBookingID", (object)originalBookingId ?? DBNull.Value),
                new SqlParameter("@BookingDuration_ID", bookingDurationId),
                new SqlParameter("@Meeting_ID", meetingId),
                new SqlParameter("@BookingCategory_GUID", bookingCategoryGuid),
                new SqlParameter("@RegByUser_ID", auditUserId),
                new SqlParameter("@RegDate", DateTime.Now),
                new SqlParameter("@RevDate", DateTime.Now),
                new SqlParameter("@Duration", duration),
                new SqlParameter("@AllDayEvent", allDayEvent),
                new SqlParameter("@IsRecurring", isRecurring),
                new SqlParameter("@Description", SchedulerCrypto.Encrypt(message ?? string.Empty)),
                new SqlParameter("@BookingCode", bookingCode),
                new SqlParameter("@Busy", busy),
                new SqlParameter("@Private", isPrivate),
                new SqlParameter("@Actor_ID", patientId),
                new SqlParameter("@RespEmployee_ID", timeSlot.ClinicianID),
                new SqlParameter("@Recall_GUID", DBNull.Value),
                new SqlParameter("@RecallBatch_GUID", DBNull.Value),
                new SqlParameter("@Resource_ID", timeSlot.ResourceId),
                new SqlParameter("@Start", timeSlot.Start),
                new SqlParameter("@End", timeSlot.End),
                new SqlParameter("@Status", BookedStatus),
                new SqlParameter("@SetToBeCalled", false),
                new SqlParameter("@Called", false),
                new SqlParameter("@AnnouncedDidNotTurnedUp", DBNull.Value),
                new SqlParameter("@QuickCallSystem", false),
                new SqlParameter("@PatientHasArrived", DBNull.Value),
                new SqlParameter("@DeliveryMessageType", 0),
                new SqlParameter("@CreatedInWorkScheduleMode", false),
                new SqlParameter("@Deleted_ID", DBNull.Value),
                new SqlParameter("@SMSReminder", DBNull.Value),
                new SqlParameter("@BookingModel_ID", bookingModelId),
                new SqlParameter("@ChangeInWeb", changeInWeb),
                new SqlParameter("@CancelInWeb", cancelInWeb)
            };
        }
    }
}
