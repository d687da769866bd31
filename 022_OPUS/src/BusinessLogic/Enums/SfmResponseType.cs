// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum SfmResponseType
    {
        Success = 0,
        ErrorResponse = 1
    }
}
