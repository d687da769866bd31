// Written from its caller AnnouncementController.HandleFile: the kind of announcement file read.
namespace OPUS.BusinessLogic.Entities
{
    public enum AnnouncementType
    {
    }
}
