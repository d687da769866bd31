// For ParentalResponsibilityRules, the announcement import: who holds the parental responsibility for a child. Mother
// and Father share their values with ParentEnum, as ParentalResponsibilityRules relies on.
namespace OPUS.BusinessLogic.Enums
{
    public enum ParentalResponsibilityTypeEnum
    {
        Mother = 1,
        Father = 2,
        Joint = 3,
        Guardian = 4,
        Other = 5
    }

    /// <summary>
    /// The role of a parent; Mother and Father have the values of ParentalResponsibilityTypeEnum.
    /// </summary>
    public enum ParentEnum
    {
        Mother = 1,
        Father = 2,
        Other = 3
    }
}
