/*
 * Declares a pair of read-write boolean mode flags for implementers.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    public interface IApplicationMode
    {
        bool IsCheckAccount { get; set; }
        bool IsActivateAccount { get; set; }
    }
}
