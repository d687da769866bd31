// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities
{
    public enum HprSearchMode
    {
        HprNumber = 1,
        NationalId = 2,
        NameAndBirthDate = 3
    }
}
