// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum ParticipantType
    {
        // 032's Messenger (and 055's frmScheduler): who registers with the messaging service, one list each.
        User = 0,
        Employee = 1,
        Office = 2,
        Computer = 3,
        Room = 4
    }
}
