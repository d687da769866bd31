// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities
{
    public enum InkassoDirektPost
    {
        ÄRENDE = 1,
        GÄLDENÄR = 2,
        GÄLDENÄR_ALT_ADRESS = 3,
        FAKTURA = 4
    }
}
