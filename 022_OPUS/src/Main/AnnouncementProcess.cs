// For 032's population register import, frmImportFolkeregister: how an announcement was processed and with what
// result, as 007's clsAnnouncement keeps them in Announcement.ProcessType and ProcessResult: type 1 processed
// automatically, 2 left for the user (the pending lists); result 1 created, 2 updated, 3 rejected (GetProcessResult).
// NotSet is none.
namespace OPUS.Main
{
    public enum AnnouncementProcessType
    {
        ProcessTypeNotSet = 0,
        Auto = 1,
        Manual = 2,
        // frmKIR's name of Auto.
        Automatic = Auto
    }

    public enum AnnouncementProcessResult
    {
        ProcessResultNotSet = 0,
        Created = 1,
        Updated = 2,
        Rejected = 3
    }
}
