/*
 * Repository contract listing patients' active bookings between a from date and a to date.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IBookingRepository
    {
        List<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate);
    }
}
