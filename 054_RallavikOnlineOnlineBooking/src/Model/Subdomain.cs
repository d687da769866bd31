using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A booking site of an account in Rallavik Online ("name".rallavik...), with its settings.
    /// </summary>
    [DataContract]
    public class Subdomain
    {
        [DataMember(Order = 1)] public string Name { get; set; }
        [DataMember(Order = 2)] public Guid AccountID { get; set; }
        [DataMember(Order = 3)] public FlexibilitySettings FlexibilitySettings { get; set; } = new FlexibilitySettings();
        [DataMember(Order = 4)] public MediaSettings MediaSettings { get; set; }
    }
}
