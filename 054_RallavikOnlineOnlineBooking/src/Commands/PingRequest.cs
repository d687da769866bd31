/*
 * Adds nothing to the database ID it inherits from SingleDatabaseRequest.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract ()]
    public sealed class PingRequest : SingleDatabaseRequest
    {     
    }
}
