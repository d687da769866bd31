// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum SjukraApplicationType
    {
        // 007's Journal: the five application kinds of its Sjukra menu (mnuSjukraApplication1-5), in that order.
        KortTidTandVård = 1,
        UtvidadVård = 2,
        KäkOrtopedisk = 3,
        PlastiskKirurgi = 4,
        KäkkirugiBehandling = 5
    }
}
