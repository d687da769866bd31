// The members are those the code uses. FK is 2: the contracts written from an FK subscription have no ClinicID and
// are deleted as "CreationType = 2 AND ClinicID is null" (TandenModifier), the same rows TandenFetcher.V3.PatientsAndContracts selects as
// "ClinicID is null AND CreationType = FK". MANUALLY is 1: TandenFetcher.GetSubscriptionInfoByClinicID_V4 lists the
// manually created contracts as "CreationType 1", the same query that TandenFetcher.V3.PatientsAndContracts'
// GetSubscriptionInfoByClinicID_V3 writes with MANUALLY.
namespace OPUS.Main
{
    public enum DentalCareContractCreationType
    {
        MANUALLY = 1,
        FK = 2,
        // 007's frmJrLinje: a contract made by the simplified creation ends the diagnosis check; new.
        SimplifiedCreation = 3
    }
}
