/*
 * Records booking cancellations and changes as BookingHistory rows stamped with the server time
 * from Getdate(). Both methods build the same kind of INSERT by concatenating strings and pass
 * each value as a named SqlParameter, so the order of the parameter list does not have to match
 * the column order. BookingCanceled leaves NewBooking_ID out, while BookingModified fills it with
 * the replacement booking.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    sealed class BookingHistoryDAC : BaseDAC
    {
        public BookingHistoryDAC(ConnectionString connection)
                : base(connection)
        { }

        /// <summary>
        /// Writes a cancellation entry: cancelledBy goes into the RescheduledBy column and
        /// cancellationReason into Reason, the same columns BookingModified uses, and
        /// deletingUserId becomes User_ID.
        /// </summary>
        public void BookingCanceled(int originalBookingID, int oldBookingID, bool requestedByPatient, int deletingUserId, BookingHistoryType bookingHistoryType, string cancellationReason, string cancelledBy)
        {
            string cmdInsert = "INSERT INTO [dbo].[BookingHistory] \n";
            cmdInsert += "           ([OriginalBooking_ID] \n";
            cmdInsert += "           ,[OldBooking_ID] \n";
            cmdInsert += "           ,[User_ID] \n";
            cmdInsert += "           ,[Date] \n";
            cmdInsert += "           ,[OnPatientsDemand] \n";
            cmdInsert += "           ,[Reason] \n";
            cmdInsert += "           ,[RescheduledBy] \n";
            cmdInsert += "           ,[Type]) \n";
            cmdInsert += "     VALUES \n";
            cmdInsert += "           (@OriginalBooking_ID \n";
            cmdInsert += "           ,@OldBooking_ID \n";
            cmdInsert += "           ,@User_ID \n";
            cmdInsert += "           ,Getdate() \n";
            cmdInsert += "           ,@OnPatientsDemand \n";
            cmdInsert += "           ,@Reason \n";
            cmdInsert += "           ,@RescheduledBy \n";
            cmdInsert += "           ,@Type)";


            // requestedByPatient is stored in OnPatientsDemand, and the bookingHistoryType enum is
            // handed over as the Type value.
            List<SqlParameter> pars = new List<SqlParameter>()
            {
                new SqlParameter("@OriginalBooking_ID", originalBookingID),
                new SqlParameter("@OldBooking_ID", oldBookingID),
                new SqlParameter("@OnPatientsDemand", requestedByPatient),
                new SqlParameter("@Type", bookingHistoryType),
                new SqlParameter("@Reason", cancellationReason),
                new SqlParameter("@User_ID", deletingUserId),
                new SqlParameter("@RescheduledBy", cancelledBy)
            };

            ExecuteNonQuery(cmdInsert, pars, CommandType.Text);
        }

        /// <summary>
        /// Writes a change entry linking the original booking, the booking being replaced
        /// (OldBooking_ID) and its successor (NewBooking_ID). The parameter named
        /// cancellationReason is stored as the Reason for the change.
        /// </summary>
        public void BookingModified(int originalBookingID, int oldBookingID, int newBookingID, bool requestedByPatient, int modifyingUserID, BookingHistoryType bookingHistoryType, string cancellationReason, string rescheduledBy)
        {
            string cmdInsert = "INSERT INTO [dbo].[BookingHistory] \n";
            cmdInsert += "           ([OriginalBooking_ID] \n";
            cmdInsert += "           ,[OldBooking_ID] \n";
            cmdInsert += "           ,[NewBooking_ID] \n";
            cmdInsert += "           ,[User_ID] \n";
            cmdInsert += "           ,[Date] \n";
            cmdInsert += "           ,[OnPatientsDemand] \n";
            cmdInsert += "           ,[Reason] \n";
            cmdInsert += "           ,[RescheduledBy] \n";
            cmdInsert += "           ,[Type]) \n";
            cmdInsert += "     VALUES \n";
            cmdInsert += "           (@OriginalBooking_ID \n";
            cmdInsert += "           ,@OldBooking_ID \n";
            cmdInsert += "           ,@NewBooking_ID \n";
            cmdInsert += "           ,@User_ID \n";
            cmdInsert += "           ,Getdate() \n";
            cmdInsert += "           ,@OnPatientsDemand \n";
            cmdInsert += "           ,@Reason \n";
            cmdInsert += "           ,@RescheduledBy \n";
            cmdInsert += "           ,@Type)";

            List<SqlParameter> pars = new List<SqlParameter>()
            {
                new SqlParameter("@OriginalBooking_ID", originalBookingID),
                new SqlParameter("@OldBooking_ID", oldBookingID),
                new SqlParameter("@NewBooking_ID", newBookingID),
                new SqlParameter("@OnPatientsDemand", requestedByPatient),
                new SqlParameter("@Type", bookingHistoryType),
                new SqlParameter("@Reason", cancellationReason),
                new SqlParameter("@User_ID", modifyingUserID),
                new SqlParameter("@RescheduledBy", rescheduledBy)
            };

            ExecuteNonQuery(cmdInsert, pars, CommandType.Text);
        }
    }
}
