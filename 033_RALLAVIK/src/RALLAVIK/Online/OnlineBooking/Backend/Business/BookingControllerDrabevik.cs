/*
 * Turns each patient's bookings into enriched booking records. Each record pairs a booking with
 * its patient, time slot, clinic, clinician and treatment. Bookings come from the booking
 * controller one patient at a time. The clinic, clinician and treatment controllers act only as
 * lookup sources, and each lookup takes the first match or null.
 */
using System.Collections.Generic;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class BookingControllerDrabevik : BaseController, IBookingControllerDrabevik
    {
        public BookingControllerDrabevik(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Output follows input order: all bookings of the first patient, then those of the next.
        /// An empty patient sequence gives an empty list.
        /// </summary>
        public IEnumerable<BookingDrabevik> GetBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode)
        {
            List<BookingDrabevik> result = new List<BookingDrabevik>();

            BookingController bookingController = new BookingController(ConnectionString);
            ClinicController clinicController = new ClinicController(ConnectionString);
            ClinicianController clinicianController = new ClinicianController(ConnectionString);
            TreatmentController treatmentControllerController = new TreatmentController(ConnectionString);

            foreach (var patient in patients)
            {
                var bookings = bookingController.GetBookingByPatient(patient, selectionMode);
                foreach (var booking in bookings)
                {
                    // The clinic must match both the slot's clinic ID and its database ID, so
                    // equal IDs from different databases are kept apart. All clinics are fetched
                    // again for every booking.
                    BookingDrabevik bookingDrabevik = new BookingDrabevik
                    {
                        Booking = booking,
                        TimeSlot = booking.TimeSlot,
                        Patient = patient,
                        Clinic = clinicController.GetClinics().Where(x => x.ID == booking.TimeSlot.ClinicID && x.RallavikDatabaseID == booking.TimeSlot.RallavikDatabaseID).FirstOrDefault(),
                    };
                   
                    // Clinicians are fetched for the clinic found above and matched on the slot's
                    // clinician ID only.
                    bookingDrabevik.Clinician = clinicianController.GetCliniciansByClinic(bookingDrabevik.Clinic).Where(x => x.ID == booking.TimeSlot.ClinicianID).FirstOrDefault();
                    // Like the clinic, a treatment must match both the slot's treatment ID and its
                    // database ID.
                    bookingDrabevik.Treatment = treatmentControllerController.GetTreatments().Where(x => x.ID == booking.TimeSlot.TreatmentID && x.RallavikDatabaseID == booking.TimeSlot.RallavikDatabaseID).FirstOrDefault();

                    result.Add(bookingDrabevik);
                }
            }
            return result;
        }
    }
}
