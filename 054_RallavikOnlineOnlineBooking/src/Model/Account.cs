using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A customer account of Rallavik Online, which owns subdomains and on-premise databases.
    /// </summary>
    [DataContract]
    public class Account
    {
        [DataMember(Order = 1)] public Guid AccountID { get; set; }
        [DataMember(Order = 2)] public string Name { get; set; }
        [DataMember(Order = 3)] public string AccountNumber { get; set; }
    }
}
