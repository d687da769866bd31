/*
 * Data contract that pairs an account GUID with one named API permission string; both are required
 * on serialization, and validation caps the permission at 50 characters.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    [JsonObject(MemberSerialization.OptOut)]
    public class ApiAccountPermission
    {
        [Required]
        [DataMember(Order = 1, IsRequired = true)]
        public Guid AccountId { get; set; }

        [Required]
        [StringLength(50)]
        [DataMember(Order = 2, IsRequired = true)]
        public String ApiPermission { get; set; }
    }
}
