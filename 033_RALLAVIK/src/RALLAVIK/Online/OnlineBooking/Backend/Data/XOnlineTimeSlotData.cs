/*
 * Data holder that carries only a byte-array row version.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class XOnlineTimeSlotData
    {
        public byte[] RowVersion { get; set; }
    }
}
