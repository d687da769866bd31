// For HealthFetcher: which health tables to read and what the select parameter stands for.
namespace OPUS.DataAccess.Dental.Health
{
    public enum TableType
    {
        All = 0,
        HealthField = 1,
        Medicament = 2
    }

    public enum ParameterType
    {
        PatientID = 0,
        HealthID = 1
    }
}
