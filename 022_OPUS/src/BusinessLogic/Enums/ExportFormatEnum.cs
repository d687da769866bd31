// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum ExportFormatEnum
    {
        SveaFinans = 1,
        OPUS_DEFAULT = 2,
        INKASSO_DIREKT = 3,
        CREDICARE = 4,
        Payzmart = 5,
        PayEx = 6,
        Rivr = 7,
        NEW_FORMAT = 8
    }
}
