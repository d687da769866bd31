// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum TimeRequestStatusEnum
    {
        Unread = 1,
        // 006's message centre (the time request menu of frmMessageCentral.ContextMenus): a request that got its booking; the next free value
        Booked = 2
    }
}
