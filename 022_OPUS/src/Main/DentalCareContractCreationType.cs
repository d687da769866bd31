// Written from its callers: the members are those the code uses. FK is 2: the contracts written
// from an FK subscription have no ClinicID and are deleted as "CreationType = 2 AND ClinicID is null"
// (TandenModifier), the same rows TandenFetcher_V3 selects as "ClinicID is null AND CreationType = FK".
namespace OPUS.Main
{
    public enum DentalCareContractCreationType
    {
        FK = 2
    }
}
