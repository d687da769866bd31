// Written from its caller OpusMessengerObject: the kind of message one participant sends another.
namespace OPUS.Data.Main
{
    public enum MessageType
    {
    }
}
