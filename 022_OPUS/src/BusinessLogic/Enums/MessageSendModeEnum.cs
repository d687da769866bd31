// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum MessageSendModeEnum
    {
        SEND_INTERNALLY = 1,
        SEND_GALBEMEX = 2,
        // other names of the same modes (006 DialogueUIController, of another version)
        GalbemexLink = SEND_GALBEMEX,
        Local = SEND_INTERNALLY,
        // and 006 frmAddRecievers' names: internal staff and internal TBA services go Norsk_Helsenett (internal when no HER id),
        // the external ones Galbemex
        Galbemex = SEND_GALBEMEX,
        Norsk_Helsenett = SEND_INTERNALLY,
        // and 006 frmRemittance's: an internally routed referral is delivered in this database, an external one sent out
        File = SEND_INTERNALLY,
        SendViaSjukvardsradgivningen = SEND_GALBEMEX
    }
}
