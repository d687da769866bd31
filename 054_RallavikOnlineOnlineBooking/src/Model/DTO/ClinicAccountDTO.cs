using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    /// <summary>
    /// A clinic of an on-premise database ("ActorId-DatabaseId") and the account number it is
    /// registered under.
    /// </summary>
    [DataContract]
    public class ClinicAccountDTO
    {
        [DataMember(Order = 1)]
        public string ClinicId { get; set; }

        [DataMember(Order = 2)]
        public string AccountNumber { get; set; }
    }
}
