/*
 * Response with no fields beyond those shared by every response.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class DatabaseSyncResponse : Response
    {
    }
}
