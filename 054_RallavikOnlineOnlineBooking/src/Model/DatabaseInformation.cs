using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// General settings of an on-premise database: its id, culture, version and licence profile.
    /// </summary>
    [DataContract]
    public class DatabaseInformation
    {
        [DataMember(Order = 1)] public Guid DatabaseID { get; set; }
        [DataMember(Order = 2)] public string DatabaseCulture { get; set; }
        [DataMember(Order = 3)] public Version DatabaseVersion { get; set; }
        [DataMember(Order = 4)] public byte[] License { get; set; }
        /// <summary>The Application.LicenseProfile column.</summary>
        [DataMember(Order = 5)] public byte[] LicenseProfile { get; set; }
    }
}
