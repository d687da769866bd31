/*
 * Repository returning the SSN of the clinician responsible for a business actor.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IClinicianV2Repository
    {
        #region Patient Domain

        string GetBusinessResponsibleClinicianSSN(int businessActorId);

        #endregion Patient Domain
    }
}
