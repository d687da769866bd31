/*
 * Sends a single booking notification on to a booking synchronisation endpoint.
 * SynchronizeBookingAsync converts the notification and the database id into a FHIR appointment,
 * then awaits the upload through the client given to the constructor. It returns the client's
 * ApiResponse unchanged.
 */
using Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge;
using System;
using System.Threading.Tasks;
using Rallavik.Online.Infrastructure.Api;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Backend.Helpers.Fhir;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Turns a booking notification into a FHIR appointment and uploads it through the injected
    /// client.
    /// </summary>
    public class HelseNorgeBookingNotificationService : IHelseNorgeBookingNotificationService
    {
        /// <summary>
        /// The client injected into this instance.
        /// </summary>
        private readonly HelseNorgeSynchronizeBookingsClient _helseNorgeSynchronizeBookingsClient;

        public HelseNorgeBookingNotificationService(HelseNorgeSynchronizeBookingsClient helseNorgeSynchronizeBookingsClient)
        {
            _helseNorgeSynchronizeBookingsClient = helseNorgeSynchronizeBookingsClient;
        }       

        public async Task<ApiResponse> SynchronizeBookingAsync(BookingNotification newBookingNotification, Guid databaseId)
        {
            // A new helper is created on every call, so no conversion state carries over from one
            // notification to the next.
            var fhirBookingModelHelper = new FhirBookingModelHelper();
            var fhirAppointment = fhirBookingModelHelper.CreateFhirAppointment(newBookingNotification, databaseId);

            return await _helseNorgeSynchronizeBookingsClient.UploadBookingToHelseNorgeAsync(fhirAppointment);
        }
    }
}
