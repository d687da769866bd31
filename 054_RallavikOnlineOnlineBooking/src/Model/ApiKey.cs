/*
 * Pairs an account with a key string of at most 50 characters. Under the opt-out setting, its JSON
 * form includes every public property. ToString yields the bare key, Clone copies both values into
 * a new instance, and Equals matches on both.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    [JsonObject(MemberSerialization.OptOut)]
    public class ApiKey
    {
        [Required]
        [DataMember(IsRequired = true, Order = 1)]
        public Guid AccountId { get; set; }
        
        [Required]
        [DataMember(IsRequired = true, Order = 2)]
        [StringLength(50)]
        public string Key { get; set; }

        public override string ToString()
        {
            return Key;
        }

        public override bool Equals(object obj)
        {
            if (obj is ApiKey apiKey)
            {
                return apiKey.AccountId == AccountId &&
                    apiKey.Key == Key;
            }
            // Any other argument, including null, gives false here, since base.Equals compares
            // references.
            return base.Equals(obj);
        }

        public ApiKey Clone()
        {
            return new ApiKey
            {
                AccountId = AccountId,
                Key = Key
            };
        }
    }
}
