/*
 * Explicit error codes where 1 to 3 sit apart from the range starting at 201, so the values are
 * not contiguous.
 */
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public enum SioErrorCode
    {
        ConnectionError = 1,
        TechnicalError = 2,
        InvalidXML = 3,
        RequiredParameterMissing = 201,
        UserNotFound = 205,
        PatientNotFound = 221,
        CaregiverIdNotFound = 222
    }

}
