/*
 * Turns a booking notification into a FHIR appointment. The notification's change type sets the
 * status, and for created or modified bookings it may also add a slot reference. Each call builds
 * a fresh appointment holding contained location, organization and practitioner resources,
 * identifiers, participants, times, a description, a type and a cancel extension. The helper keeps
 * no state between calls.
 */
using Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge;
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections.Generic;
using System.Globalization;
using Hl7.Fhir.Model;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers.Fhir
{
    public class FhirBookingModelHelper
    {
        public FhirAppointment CreateFhirAppointment(BookingNotification newBookingNotification, Guid databaseId)
        {
            // Appointment and clinic ids join the local id and the database Guid with a hyphen, so
            // booking 42 becomes "42-" followed by the Guid. This keeps them apart across
            // databases.
            string fhirAppointmentId = $@"{newBookingNotification.OriginalBookingId}-{databaseId}";

            string clinicId = $@"{newBookingNotification.ClinicId}-{databaseId}";

            // Clinic, its address and invoicing info, Clinician and Patient are all dereferenced,
            // so a notification missing any of them throws NullReferenceException.
            var fhirLocation = new LocationContained(newBookingNotification.Clinic.ContactInformation.Address.Address1);

            var fhirOrganization = new OrganizationContained(
                newBookingNotification.Clinic.InvoicingInfo.OrganizationNumber, newBookingNotification.Clinic.Name,
                newBookingNotification.Clinic.Profession, newBookingNotification.Clinic.ExternalId);

            var fhirPractitioner = new PractitionerContained(newBookingNotification.Clinician.FirstName, newBookingNotification.Clinician.LastName, newBookingNotification.Clinician.Title);

            // Proposed is kept only when ChangeType matches none of the four cases below.
            Appointment.AppointmentStatus fhirAppointmentStatus = Appointment.AppointmentStatus.Proposed;

            FhirAppointment fhirAppointment = new FhirAppointment();

            switch (newBookingNotification.ChangeType)
            {
                case BookingNotificationType.Created:
                case BookingNotificationType.Modified:

                    fhirAppointmentStatus = Appointment.AppointmentStatus.Booked;

                    //This can be null when ie. updating a bookings history
                    if (newBookingNotification.Booking.BookingModelId.HasValue)
                    {
                        // The slot id joins clinic, clinician, booking model and database ids with
                        // the start time. That time is converted by ToDateTimeOffsetFromCest and
                        // formatted with the invariant culture, where "K" appends the UTC offset.
                        var slot = new SlotResponseResourceReference($@"{newBookingNotification.ClinicId}-{newBookingNotification.ClinicianId}-{newBookingNotification.Booking.BookingModelId}-{databaseId}-{newBookingNotification.StartDate.ToDateTimeOffsetFromCest().ToString("yyyy-MM-ddTHH:mm:ssK", CultureInfo.InvariantCulture)}");
                        fhirAppointment.Slot.Add(slot);
                    }

                    break;
                case BookingNotificationType.Cancelled:
                    fhirAppointmentStatus = Appointment.AppointmentStatus.Cancelled;
                    break;
                case BookingNotificationType.RegisteredInError:
                    fhirAppointmentStatus = Appointment.AppointmentStatus.EnteredInError;
                    break;
            }

            fhirAppointment.Id = fhirAppointmentId;
            // The status is set only after the switch, so every branch just chooses a value and
            // one assignment applies it.
            fhirAppointment.StatusElement = new Code<Appointment.AppointmentStatus>(fhirAppointmentStatus);

            fhirAppointment.ServiceCategory.Add(new ServiceCategory());

            fhirAppointment.Contained.Add(fhirLocation);
            fhirAppointment.Contained.Add(fhirOrganization);
            fhirAppointment.Contained.Add(fhirPractitioner);

            fhirAppointment.SupportingInformation = new List<ResourceReference>()
            {
                new OrganizationSupportingInformation(),
                new LocationSupportingInformation()
            };

            // Three identifiers are attached: a fixed provider identifier, the booking id built
            // above and the clinic id built above.
            fhirAppointment.Identifier = new List<Identifier>()
            {
                new RallavikProviderIdentifier(),
                new BookingIdentifier(fhirAppointmentId),
                new ClinicIdentifier(clinicId)
            };

            // Start and End are taken from the notification unchanged; only the slot id goes
            // through the CEST conversion.
            fhirAppointment.Start = newBookingNotification.StartDate;
            fhirAppointment.End = newBookingNotification.EndDate;

            fhirAppointment.Participant.Add(new PatientParticipantComponent(newBookingNotification.Patient.PersonalIdentification));
            fhirAppointment.Participant.Add(new PractitionerParticipantComponent());

            fhirAppointment.Description = newBookingNotification.Description;

            fhirAppointment.AppointmentType = new BookingType(newBookingNotification.BookingCategoryId);

            // Records whether the patient may cancel this booking on the web.
            fhirAppointment.Extension.Add(new CancelBookingExtension(newBookingNotification.CanBeCancelledInWeb));

            return fhirAppointment;
        }
    }
}
