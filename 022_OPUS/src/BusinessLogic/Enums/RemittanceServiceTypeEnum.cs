// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceServiceTypeEnum
    {
        CANCELLATION = 1,
        DELETE = 2,
        // 007's Journal: the referral read from the database; the next free value.
        FromDB = 3,
        // 006's message centre (frmMessageCentral.MessageActions's CancelRemittance): the treatment of a referral cancelled in the journal;
        // the next free value
        Treat = 4,
        // 006's remittance window: the kinds of request it sends (codes A, M, N of its request-type list; a cancellation is
        // CANCELLATION, code C); the next free values
        SendSavedRemittance = 5,
        NextMessage = 6,
        TreatmentPlanned = 7,
        // 006's response window: the journal row of the referral answered (or cancelled) by a response; the next free value
        Response = 8
    }
}
