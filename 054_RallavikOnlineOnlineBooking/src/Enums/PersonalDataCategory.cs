/*
 * Personal data categories, named in the GDPR text of audit records.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum PersonalDataCategory
	{
		PatientData = 0,
		ClinicianData = 1
	}
}
