/*
 * Request and result for viewing one settlement, located by its id within a clinic and a database.
 * The settlement is returned as the same DTO that the register call returns.
 */
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Rallavik.Online.OnlineBooking.Commands;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Features.Clinics.Settlements
{
    public class ViewSettlementCqrs
    {
        [DataContract]
        public class Request : SingleDatabaseRequest
        {
            /// <summary>
            /// The clinic id and the settlement id are both ints, so swapping the arguments still
            /// compiles; keep their order.
            /// </summary>
            public Request(System.Guid rallavikDatabaseID, int clinicID, int id)
                : base(rallavikDatabaseID)
            {
                ClinicId = clinicID;
                Id = id;
            }

            [DataMember(Order = 1)]
            public int ClinicId { get; set; }

            [DataMember(Order = 2)]
            public int Id { get; set; }
        }

        [DataContract]
        public class Result : Response
        {
            [DataMember(Order = 0)]
            public SettlementDto Settlement { get; set; }
        }
    }
}
