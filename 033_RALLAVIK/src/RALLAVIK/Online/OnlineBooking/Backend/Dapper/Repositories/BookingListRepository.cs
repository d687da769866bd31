/*
 * Lists bookings whose start lies strictly between the criteria's From and To, joined to patient,
 * clinician and any linked journal row. The SQL is built from a fixed base, with one filter
 * appended for each criteria value that is set, and each row is split into a BookingSearchResult
 * and an attached TimeSlot.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class BookingListRepository : RepositoryBase<BookingSearchResult, int>, IBookingListRepository
    {
        public BookingListRepository(IDbContext context) : base(context)
        {
        }

        public IEnumerable<BookingSearchResult> ListBookings(BookingSearchCriteria criteria)
        {
            // The database ID is read once and repeated on every row; a booking linked to several
            // journal rows appears once per link.
            StringBuilder query = new StringBuilder(
@"
DECLARE @ThisDatabaseId uniqueidentifier = (SELECT TOP(1) DatabaseId FROM Application)
SELECT b.BookingID AS Id,  
    p.CustomerNo AS CustomerNumber,
    p.ActorId AS PatientId,
    e.EmployeeNo AS EmployeeNumber,
    e.DisplayedName AS ClinicianName,
    e.Email AS ClinicianEmail,
    j.ID AS JournalRowId,
    CASE  (j.[Status] ) WHEN 'P' THEN 'True' ELSE 'False' END  AS RegisterednIJournal,
    j.[Skjult]  AS TreatementCompleted,
    b.[Start] AS [Start], 
    b.[End] AS [End],
    b.BookingModel_ID AS TreatmentID,
    b.Business_Id AS ClinicID,
    @ThisDatabaseId AS RallavikDatabaseID,
    b.RespEmployee_ID AS ClinicianId
FROM Booking b
	JOIN Patient p ON p.ActorID = b.Actor_ID
    JOIN Employee e ON e.ActorID = b.RespEmployee_ID 
    LEFT JOIN lnkBookingTreatment lnk ON lnk.Booking_ID = b.BookingID
    LEFT JOIN Journal j ON j.ID = lnk.DentalRecord_ID  
WHERE b.[Start] > @From
   	AND b.[Start] < @To");

            // Each appended filter starts with a space because the base text ends at @To with no
            // line break.
            if (criteria.TreatmentId != null)
                query.AppendLine(" AND BookingModel_Id = @TreatmentId");

            if (criteria.ClinicId != null)
                query.AppendLine(" AND b.Business_Id = @ClinicId");

            if (criteria.ClinicianId != null)
                query.AppendLine(" AND b.RespEmployee_ID = @ClinicianId");

            // Planned and Completed require a journal row with status P, so they also drop
            // bookings with no linked journal; any other value adds no filter.
            switch (criteria.IncludedStatuses)
            {
                case TreatmentStatusFilter.Planned:
                    query.AppendLine(" AND (j.Status ='P' AND j.Skjult = 0)");
                    break;
                case TreatmentStatusFilter.Completed:
                    query.AppendLine(" AND (j.Status ='P' AND j.Skjult = 1)");
                    break;
            }

            // Split on Start: columns from Start to the end fill the TimeSlot, earlier ones the
            // result; criteria supplies @From, @To and the optional parameters by name.
            return _context.Query<BookingSearchResult, TimeSlot, BookingSearchResult>(
                query.ToString(), (result, timeSlot) =>
                {
                    result.TimeSlot = timeSlot;
                    return result;
                }, criteria, "Start");
        }
    }
}
