/*
 * Bundles a free-text journal note with the patient, clinic, clinician and database it belongs to.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class JournalFreeTextEntry
    {
        public PersonalIdentification PatientIdentification { get; set; }

        public int ClinicId { get; set; }

        public int ClinicianId { get; set; }

        public Guid DatabaseId { get; set; }

        public string Text { get; set; }
    }
}
