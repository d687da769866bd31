// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum AnnouncementRequest
    {
        KI = 1,
        ImportFromFolkeregister = 2,
        Brilato = 3,
        Lordalia = 4,
        Saro = 5,
        InsertAnnouncements = 6
    }
}
