/*
 * Lists patients' active bookings in a date range from the Norwegian patient tables. Each row is
 * one booking with the patient's contact details, appointment start, responsible clinician and
 * clinic.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class NorwegianBookingRepository : IBookingRepository
    {
        private readonly IDbContext _context;

        public NorwegianBookingRepository(IDbContext context)
        {
            _context = context;
        }

        /// <summary>
        /// A booking qualifies when its start falls on or after fromDate's day and its end on or
        /// before toDate's day. The DATE casts drop the time, so a booking ending late on toDate's
        /// day still counts. PatientId combines the actor id with the database id: actor 42 gives
        /// 42- followed by that GUID, so the same actor id from two databases yields different
        /// values. CountryCode is null when no NoPatientActor row exists.
        /// </summary>
        public List<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate)
        {
            const string sql = @"
DECLARE @DatabaseId uniqueidentifier = (SELECT TOP(1) DatabaseId FROM Application)

SELECT CAST(MainActor.ActorID as varchar(10)) + '-' + CAST(@DatabaseId as varchar(36)) AS PatientId,
       MainActor.FirstName, 
       MainActor.LastName, 
	   MainActor.Email,
       MainActor.Mobile AS PhoneMobile, 
       MainActor.Home AS PhoneHome, 
       MainActor.Work AS PhoneWork,
	   NoPatientActor.CountryCode,
	   BookingObject.Start AS AppointmentStart,
	   BookingObject.RespEmployee_ID AS ClinicianId,
	   BaseBookingObject.Business_ID AS ClinicId
FROM MainActor 
     INNER JOIN BookingObject ON MainActor.ActorID = BookingObject.Actor_ID
     INNER JOIN BaseBookingObject ON BookingObject.BookingID = BaseBookingObject.BaseBookingID
	 LEFT JOIN NoPatientActor ON NoPatientActor.ActorID = MainActor.ActorID
WHERE BookingObject.Status = 1 
      AND BaseBookingObject.DeletedDate IS NULL
      AND CAST(BookingObject.Start AS DATE) >= CAST(@FromDate AS DATE)
      AND CAST(BookingObject.[End] AS DATE) <= CAST(@ToDate AS DATE)
";
            return _context.Query<PatientBooking>(sql, new {FromDate = fromDate, ToDate = toDate}).ToList();
        }
    }
}
