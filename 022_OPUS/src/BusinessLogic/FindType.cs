// Its one caller (007 frmAnnouncementSearch.cmdUpdate_Click) passes FindType.ID where
// AnnouncementController.HandleSearchUpdate takes the business id; nothing tells other members or another value.
namespace OPUS.BusinessLogic
{
    public enum FindType
    {
        ID = 0
    }
}
