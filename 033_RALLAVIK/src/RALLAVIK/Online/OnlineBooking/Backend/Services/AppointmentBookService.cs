/*
 * Works out the bookable time batches for a search. The criteria go to an appointment-book
 * repository over a connection opened for this call, and the returned booking data computes the
 * usable batches.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Business;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Features;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class AppointmentBookService : BaseController
	{

        public AppointmentBookService(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        public List<AvailableTimeslotBatch> GetAvailableTimes(GetAvailableTimesCriteria criteria)
		{
			using (SqlConnection conn = new SqlConnection(this.ConnectionString.ToString()))
			using (DbContext context = new DbContext(conn))
			{
				IAppointmentBookRepository availTimeRepo = RepositoryFactory.CreateAppointmentBookRepository(context);
				AppointmentBook appointmentData = availTimeRepo.GetAppointmentBookingData(criteria);
				// Called inside the using blocks, while the context and connection are still open.
				return appointmentData.GetUsableTimeBatches();
			}
		}
	}
}
