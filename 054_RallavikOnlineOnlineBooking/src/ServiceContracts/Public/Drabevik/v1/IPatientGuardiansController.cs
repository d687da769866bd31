/*
 * Drabevik contract that returns a patient with their guardians as one PatientWithGuardiansDTO.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Drabevik.v1
{
    public interface IPatientGuardiansController
    {
        PatientWithGuardiansDTO GetPatientGuardians(PersonalIdentification patientSSN);
    }
}
