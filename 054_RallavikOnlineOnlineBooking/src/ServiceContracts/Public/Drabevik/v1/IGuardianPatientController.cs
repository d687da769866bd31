/*
 * Drabevik contract that returns one GuardianDTO for a given personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Drabevik.v1
{
    public interface IGuardianPatientController
    {
        GuardianDTO GetGuardianPatients(PersonalIdentification personalId);
    }
}
