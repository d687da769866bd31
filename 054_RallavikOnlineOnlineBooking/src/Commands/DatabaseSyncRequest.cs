/*
 * Request that carries only a database ID.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class DatabaseSyncRequest : Request
    {
        public DatabaseSyncRequest() : base()
        {
        }
        /// <summary>
        /// This class derives from Request, not SingleDatabaseRequest, so it declares its own
        /// RallavikDatabaseID rather than inheriting one.
        /// </summary>
        public DatabaseSyncRequest(Guid pRallavikDatabaseID) : base()
        {
            RallavikDatabaseID = pRallavikDatabaseID;
        }
        [DataMember(Order = 0)]
        public Guid RallavikDatabaseID { get; set; }
    }
}
