/*
 * Holds fixed values for talking to the service. LoginConstants gathers, as compile-time
 * constants, the base address, system identifiers, interface version, return addresses, data view
 * code and name pairs, and reason codes. PageType lists page kinds under lower-case,
 * underscore-separated member names.
 */
namespace Rallavik.EPrescription.Finnish.Commands
{
    public static class  LoginConstants
    {
      
        /// <summary>
        /// Because these are const, their values are copied into any calling assembly at compile
        /// time, so changing one needs those assemblies rebuilt.
        /// </summary>
        public const string BaseUri = "https://demo.eprescription-service.example/";
        public const string SystemId = "<SYSTEM_ID>";
        public const string SystemIdIndependentPracticioner = "<SYSTEM_ID_INDEPENDENT_PRACTITIONER>";
        public const string InterfaceVersion = "3.1";
        public const string ReturnToOpusUri = "ReturnToOpus";
        public const string OpusUnlockSuccessUri = "https://www.OpusUnlockSuccessUri.fi";
        public const string OpusUnlockFailureUri = "https://www.OpusUnlockFailureUri.fi";
        public const string OpusOnLoginSuccessUri = "https://www.OpusOnLoginSuccessUri.fi";
        public const string OpusPrescriptionSentUri = "https://www.OpusPrescriptionSentUri.fi";
        /// <summary>
        /// Each data view code sits next to its name, so change the code and the name of a pair
        /// together.
        /// </summary>
        public const string DataViewYleCode = "98";
        public const string DataViewYleName = "YLE";
        public const string DataViewSuuCode = "58";
        public const string DataViewSuuName = "SUU";
        public const string DataViewHamCode = "360";
        public const string DataViewHamName = "HAM";
        public const string ReasonCodeEditEntry = "5";
        public const string ReasonCodeNormalTreatment = "2";
    }

    public enum PageType
    {
         /// <summary>
         /// Members take implicit values from 0 in order, so user is 0 and patient_medication is
         /// 14.
         /// </summary>
         user,
         user_info,
         user_renewal_requests,
         organization,
         organization_info,
         organization_renewal_requests,
         patient,
         patient_info,
         patient_renewal_requests,
         patient_new_prescriptions,
         patient_old_prescriptions,
         patient_service_event,
         patient_archive,
         patient_risks,
         patient_medication
    }
}
