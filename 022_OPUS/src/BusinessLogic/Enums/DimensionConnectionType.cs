// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DimensionConnectionType
    {
        CostCenter = 1,
        Project = 2,
        Employee = 3,
        Title = 4
    }
}
