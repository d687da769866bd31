/*
 * The same three lookups as IHprClient with the same parameters, but each returns an
 * HprTransportResult instead of an HprLookupResult.
 */
namespace OPUS.BusinessLogic.Interfaces
{
    public interface IHprHttpClient
    {
        OPUS.BusinessLogic.Entities.HprTransportResult GetByHprNumber(int hprNumber);
        OPUS.BusinessLogic.Entities.HprTransportResult GetByNationalId(string nationalId);
        OPUS.BusinessLogic.Entities.HprTransportResult SearchByNameAndBirthDate(string lastName, System.DateTime birthDate);
    }
}
