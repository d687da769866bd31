// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum InsuringNationCategory
    {
        NordicConventionAndEea = 1,
        NordicConvention = 2,
        Eea = 3,
        SeparateAgreement = 4,
        ScandinavianAgreement = 5
    }
}
