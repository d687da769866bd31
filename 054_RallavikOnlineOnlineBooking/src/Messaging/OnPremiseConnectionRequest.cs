/*
 * Carries an on-premise address and the database IDs sent together in one connect request.
 */
namespace Rallavik.Online.OnlineBooking.Messaging
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    
    using Rallavik.Online.Infrastructure;

    [DataContract]
    public class OnPremiseConnectionRequest
    {
        /// <summary>
        /// Order fixes the serialized sequence: Address, then Databases.
        /// </summary>
        [DataMember(Order = 1)]
        public OnPremiseAddress Address { get; set; }

        [DataMember(Order = 2)]
        public IEnumerable<Guid> Databases { get; set; }
    }
}
