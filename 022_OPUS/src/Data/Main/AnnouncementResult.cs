// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum AnnouncementResult
    {
        Manuell = 1
    }
}
