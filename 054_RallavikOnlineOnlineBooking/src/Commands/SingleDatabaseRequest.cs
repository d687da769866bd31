/*
 * Base for requests aimed at one database, which is named by RallavikDatabaseID.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public abstract class SingleDatabaseRequest : Request
    {
        /// <summary>
        /// The public form leaves the ID as the default Guid, so a request built this way must set
        /// it afterwards.
        /// </summary>
        public SingleDatabaseRequest() : base()
        {
        }
        protected SingleDatabaseRequest(Guid pRallavikDatabaseID) : base()
        {
            RallavikDatabaseID = pRallavikDatabaseID;
        }
        [DataMember(Order = 0)]
        public Guid RallavikDatabaseID { get; set; }
    }
}
