// For ExternalServicesController and the e-prescription screens: the texts shown for the e-prescription enums. The
// texts stand in no other file; a value shows as its own name.
using OPUS.BusinessLogic.Entities.Eprescription;

namespace OPUS.BusinessLogic.Helpers
{
    public static class EprescriptionEnumToString
    {
        public static string EprescriptionErrorCodeToString(EprescriptionErrorCode errorCode, string userName)
        {
            return string.IsNullOrEmpty(userName) ? errorCode.ToString() : errorCode + " (" + userName + ")";
        }

        public static string EprescriptionRegistrationTypeToString(EprescriptionRegistrationType registrationType)
        {
            return registrationType.ToString();
        }
    }
}
