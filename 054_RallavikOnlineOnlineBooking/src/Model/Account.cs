/*
 * Account data contract with an account's identity, contact details and flags.
 * DataContractSerializer writes the members in their Order values 1 to 11, so renumbering an
 * existing member changes the serialized order, while a new member can take the next free number.
 */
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
        [DataMember(Order = 4)] public DateTime Created { get; set; }
        [DataMember(Order = 5)] public string Company { get; set; }
        [DataMember(Order = 6)] public string ContactName { get; set; }
        [DataMember(Order = 7)] public string ContactEmail { get; set; }
        [DataMember(Order = 8)] public string ContactPhone { get; set; }
        /// <summary>
        /// Active is nullable, so an unset value stays distinct from false and callers must handle
        /// null themselves.
        /// </summary>
        [DataMember(Order = 9)] public bool? Active { get; set; }
        [DataMember(Order = 10)] public bool EnterpriseAccount { get; set; }
        [DataMember(Order = 11)] public bool HasOutageNotificationEnabled { get; set; }
    }
}
