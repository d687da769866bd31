/*
 * Internal insurance company repository that adds lookup by organisation number and a registration
 * returning an int.
 */
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    internal interface IInsuranceCompanyRepository : IRepository<InsuranceCompany, int> {
        InsuranceCompany FindByOrganisationNumber(string orgNumber);
        int RegisterInsuranceCompany(InsuranceCompany company);

    }
}
