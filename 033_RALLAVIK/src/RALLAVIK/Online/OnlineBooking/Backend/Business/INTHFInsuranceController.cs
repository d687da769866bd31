/*
 * Internal contract that registers and cancels insurance and records that the patient revoked
 * consent to data access.
 */
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    internal interface INTHFInsuranceController {
        void RegisterInsurance(NTHFRegisterParameters parameters);
        void CancelInsurance(NTHFCancelParameters parameters);
        void RegisterDataAccessRevoked(NTHFConsentRevocation revocation);
    }
}
