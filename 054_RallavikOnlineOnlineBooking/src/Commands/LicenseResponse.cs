/*
 * Returns license data as raw bytes; the array is null when unset.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class LicenseResponse : Response
    {
        [DataMember(Order = 1)]
        public byte[] LicenseData { get; set; }
    }
}
