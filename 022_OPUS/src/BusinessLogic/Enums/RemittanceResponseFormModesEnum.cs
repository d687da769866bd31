// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceResponseFormModesEnum
    {
        // 007's Journal (s8): the reply to several referrals, the cancel.
        MultipleRemittancesResponse = 1,
        Cancel = 2
    }
}
