/*
 * Add, find, update and delete contract for int-keyed SocialInsuranceOfficePatient records,
 * declared on its own rather than through IRepository.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface ISocialInsuranceOfficePatientRepository
    {
        /// <summary>
        /// Add returns an int, while Update and Delete return nothing.
        /// </summary>
        int Add(SocialInsuranceOfficePatient entity);

        void Delete(SocialInsuranceOfficePatient entity);

        SocialInsuranceOfficePatient FindById(int id);

        SocialInsuranceOfficePatient FindByIdStrict(int id);

        void Update(SocialInsuranceOfficePatient entity);
    }
}
