/*
 * Asks for license data from the database named in the base type.
 */
using System.Runtime.Serialization;


namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract()]
    public sealed class LicenseRequest : SingleDatabaseRequest
    {
    }
}
