// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaField
    {
        EeaId = 1,
        EeaCardId = 2,
        InstitutionName = 3,
        InstitutionNo = 4,
        ValidFrom = 5,
        ValidTo = 6,
        IssueDate = 7
    }
}
