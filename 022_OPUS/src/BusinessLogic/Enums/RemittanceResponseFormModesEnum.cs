// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceResponseFormModesEnum
    {
        // 007's Journal: the reply to several referrals, the cancel.
        MultipleRemittancesResponse = 1,
        Cancel = 2,
        // 006's response window: a new response from the journal, the answer to a received one, a saved draft opened again,
        // a sent one shown read-only; the next free values
        Create = 3,
        Answer = 4,
        Saved = 5,
        Show = 6
    }
}
