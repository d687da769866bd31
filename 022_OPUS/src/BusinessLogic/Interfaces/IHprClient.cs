/*
 * Looks up a person by HPR number, by national id, or by last name plus birth date; each lookup
 * returns an HprLookupResult.
 */
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IHprClient
    {
        HprLookupResult GetByHprNumber(int hprNumber);
        HprLookupResult GetByNationalId(string nationalId);
        HprLookupResult SearchByNameAndBirthDate(string lastName, System.DateTime birthDate);
    }
}
