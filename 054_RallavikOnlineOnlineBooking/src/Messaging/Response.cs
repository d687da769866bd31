/*
 * Serializable reply shapes: Response reports success with an error text, and
 * AccountApplicationResponse carries an application id, an outcome and a message.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Messaging
{
    [DataContract]
    public class Response
    {
        [DataMember(Order = 1)]
        public bool Success { get; set; }
        [DataMember(Order = 2)]
        public string ErrorMessage { get; set; }
    }

    [DataContract]
    public class AccountApplicationResponse
    {
        [DataMember(Order = 1)]
        public Guid ApplicationID { get; set; }

        /// <summary>
        /// All three members share Order 1, so the data contract serializer places them
        /// alphabetically.
        /// </summary>
        [DataMember(Order = 1)]
        public bool Successful { get; set; }

        [DataMember(Order = 1)]
        public string Message { get; set; }
    }
}
