// For its callers AnnouncementController.HandleFile, 056's announcement menu (Manual) and the message
// service's Navet receiver (Automatic): the kind of announcement file read.
namespace OPUS.BusinessLogic.Entities
{
    public enum AnnouncementType
    {
        Manual = 0,     // read from the announcement window
        Automatic = 1   // handed in by the message service (Navet's run)
    }
}
