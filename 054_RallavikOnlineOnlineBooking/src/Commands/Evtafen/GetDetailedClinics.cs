/*
 * Request and response for detailed clinic data, optionally narrowed to one database, returning
 * ClinicV2 items.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Evtafen
{
	using Rallavik.Online.OnlineBooking.Model.Orm;
	using System.Collections.Generic;
	using System.Runtime.Serialization;

	public sealed class GetDetailedClinics
    {
        public class Request : Rallavik.Online.OnlineBooking.Commands.Request
        {
            [DataMember(Order = 0)]
            public System.Guid? RallavikDatabaseID { get; set; }

            /// <summary>
            /// This is marked required for serialization even though its type is nullable, so the
            /// member must be present but may hold null.
            /// </summary>
            [DataMember(Order = 1, IsRequired = true)]
            public int? ClinicId { get; set; }
        }

        public class Response : Rallavik.Online.OnlineBooking.Commands.Response
        {
            [DataMember(Order = 0)]
            public List<ClinicV2> Items { get; set; } = new List<ClinicV2>();
        }
    }
}
