/*
 * Record kinds as distinct bits, 1 and 2.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum RecordType
    {
        HealthRecord = 1 << 0,
        VisionRecord = 1 << 1
    }
}
