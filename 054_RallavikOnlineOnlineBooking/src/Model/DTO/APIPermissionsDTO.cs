using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    /// <summary>
    /// An account's API permissions as the backend posts them to the admin API, with the user and
    /// machine that changed them.
    /// </summary>
    [DataContract]
    public class APIPermissionsDTO
    {
        [DataMember(Order = 1)]
        public Guid AccountID { get; set; }

        [DataMember(Order = 2)]
        public ICollection<APIPermission> ApiPermissions { get; set; }

        [DataMember(Order = 3)]
        public string Username { get; set; }

        [DataMember(Order = 4)]
        public string Hostname { get; set; }
    }
}
