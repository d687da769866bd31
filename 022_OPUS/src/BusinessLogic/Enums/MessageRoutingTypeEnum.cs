// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic
{
    public enum MessageRoutingTypeEnum
    {
        EXTERNAL = 1,
        INTERNAL = 2,
        // new (006 ctrlDialogueSender: a dialogue routed to a service shows the clinic's name and number; no SQL gives the value)
        Service = 3,
        // 007's Journal: a referral between the patient and the dentist; no SQL gives it a value: the next free one.
        Patient_Dentist = 4,
        // 007's Service audits the print of a Norwegian message routed by e2e SMTP; no SQL gives it a value: the next free one.
        E2eSmtp = 5,
        // 006's response window answers referrals that came by these transports (local TCP ids, the extranet API); stored by
        // name, no SQL gives them a value: the next free ones
        OslTcp = 6,
        ApiSend = 7
    }
}
