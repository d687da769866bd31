// For OpusMessengerObject: the kind of message one participant sends another.
namespace OPUS.Data.Main
{
    public enum MessageType
    {
        SENDMESSAGE = 1,
        LOGOFF = 2,
        LOGON = 3,
        ACTIVITY = 4,
        INFO = 5,
        CLIENTEND = 6,
        // The names 032's Messenger reads: a text to another participant, joining and leaving.
        Text = SENDMESSAGE,
        Register = LOGON,
        Quit = LOGOFF,
        // 055's frmScheduler (the booking menu's Patient arrived) tells the provider about a patient; no other code gives a
        // value: new, the next number.
        Patient = 7
    }
}
