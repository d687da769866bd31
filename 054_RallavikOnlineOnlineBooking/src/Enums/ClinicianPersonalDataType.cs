/*
 * Kinds of clinician personal data, numbered from 1.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum ClinicianPersonalDataType
    {
        ProfilePicture = 1,
        Title = 2
    }
}
