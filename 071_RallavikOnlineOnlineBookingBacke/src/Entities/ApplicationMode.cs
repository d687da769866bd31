/*
 * Holds two flags, IsCheckAccount and IsActivateAccount, both false until set.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    public class ApplicationMode : IApplicationMode
    {
        public bool IsCheckAccount { get; set; }
        public bool IsActivateAccount { get; set; }
    }
}
