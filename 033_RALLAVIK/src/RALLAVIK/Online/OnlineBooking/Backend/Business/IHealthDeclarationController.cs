/*
 * Internal contract that fetches a patient's latest health declaration and registers a new
 * declaration for that patient.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    internal interface IHealthDeclarationController {
        HealthDeclaration GetLatest(PersonalIdentification patient);
        void Register(PersonalIdentification patient, HealthDeclaration declaration);
    }
}
