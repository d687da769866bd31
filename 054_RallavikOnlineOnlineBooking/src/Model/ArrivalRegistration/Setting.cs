using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.ArrivalRegistration
{
    /// <summary>
    /// One arrival-registration setting of the clinic database: its SettingID, the stored value (or
    /// the default), and whether the default is in use.
    /// </summary>
    [DataContract]
    public class Setting
    {
        [DataMember(Order = 1)]
        public int ID { get; set; }

        [DataMember(Order = 2)]
        public string Value { get; set; }

        [DataMember(Order = 3)]
        public bool IsDefault { get; set; }
    }
}
