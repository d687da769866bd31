// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum InsuringNationCategory
    {
        NordicConventionAndEea = 1,
        NordicConvention = 2,
        Eea = 3,
        SeparateAgreement = 4,
        ScandinavianAgreement = 5,
        // new: the categories 032's frmForeignSocialSecurity colours its badge by (no code set entry carries them yet)
        EuropeanCountry = 6,
        Switzerland = 7
    }
}
