/*
 * Registers the column mapping Dommel uses to read and write BookingNotification rows in the
 * BookingNotification table, where several properties go to columns with other names, such as
 * ClinicId to Business_Id, and one property is kept out of SQL entirely.
 */
using System.ComponentModel.DataAnnotations.Schema;
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class BookingNotificationMap : DommelEntityMap<BookingNotification>
    {
        public BookingNotificationMap()
        {
            ToTable("BookingNotification");
            // Key plus identity means the database generates Id, so inserts leave it out.
            Map(x => x.Id).ToColumn("Id")
                .IsKey()
                .IsIdentity();
            Map(x => x.ChangedDate).ToColumn("ChangedDate");
            Map(x => x.OriginalBookingId).ToColumn("OriginalBooking_Id");
            Map(x => x.Description).ToColumn("Description");
            Map(x => x.ClinicId).ToColumn("Business_Id");
            Map(x => x.ClinicianId).ToColumn("Employee_Id");
            Map(x => x.PatientId).ToColumn("Patient_Id");
            Map(x => x.ChangeType).ToColumn("ChangeType");
            Map(x => x.ProcessedDate).ToColumn("ProcessedDate");
            Map(x => x.LastError).ToColumn("LastError");
            Map(x => x.StartDate).ToColumn("StartDate");
            Map(x => x.EndDate).ToColumn("EndDate");
            Map(x => x.BookingCategoryId).ToColumn("BookingCategory_Id");
            Map(x => x.CancellationReason).ToColumn("CancellationReason");
            // Ignored, so this property has no column and is never read or written.
            Map(x => x.CanBeCancelledInWeb).Ignore();
        }
    }
}
