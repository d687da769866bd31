// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceTypesEnum
    {
        REMITTANCE_SENT = 1,
        REMITTANCE_RECEIVED = 2,
        RESPONSE_RECEIVED = 3,
        RESPONSE_SENT = 4
    }
}
