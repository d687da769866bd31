// Read by TandenFetcher.Lookups.cs: how a row of SeDentalCareContract came to be,
// stored in its CreationType column. FromFK is 2: the contracts that the FK check writes from a
// subscription are the ones TandenModifier deletes as "CreationType = 2 AND ClinicID is null";
// DentalIntyg, the clinic's own dental-care certificate, is the other kind, 1.
namespace OPUS.Main
{
    public static class TandvardsIntygs
    {
        public enum DataCreationType
        {
            DentalIntyg = 1,
            FromFK = 2
        }
    }
}
