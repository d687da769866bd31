// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum PatientInsuranceError
    {
        None = 0,
        InsurerRequired = 1,
        FromRequired = 2,
        ToBeforeFrom = 3
    }
}
