// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum ActorSelection
    {
        None = 0,
        Employee = 1,
        Business = 2,
        All = 3,
        Enterprise = 4,
        EmployeeBusiness = 5,
        // 055's appointment statistics: one employee at the active provider clinic (business), EmployeeBusiness.
        EmployeeAtProviderClinic = EmployeeBusiness,
        // 018's frmMunicipalityTypeSupport: the active provider (employee) at the active clinic.
        Provider = Employee
    }
}
