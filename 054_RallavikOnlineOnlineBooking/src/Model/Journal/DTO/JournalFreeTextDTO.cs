/*
 * Carries a free-text journal entry together with the patient, clinic and clinician it belongs to.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Model.Journal.DTO
{
	public class JournalFreeTextDTO
	{
		public PersonalIdentification PatientIdentification { get; set; }

		public string ClinicId { get; set; }

		public int ClinicianId { get; set; }

		public string Text { get; set; }
	}
}
