/*
 * Request and result for registering a settlement for one clinic in a given database. The
 * settlement content is passed as a string, and the settlement comes back as a DTO.
 */
using System;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Rallavik.Online.OnlineBooking.Commands;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Features.Clinics.Settlements
{
    public class RegisterSettlementCqrs
    {
        [DataContract]
        public class Request : SingleDatabaseRequest
        {
            /// <summary>
            /// This is the only constructor, so a request built in code always has a database id, a
            /// clinic id and content; the content is not checked for null or empty here.
            /// </summary>
            public Request(Guid rallavikDatabaseID, int clinicID, string settlementContent)
                : base(rallavikDatabaseID)
            {
                ClinicId = clinicID;
                SettlementContent = settlementContent;
            }

            [DataMember(Order = 1)]
            public int ClinicId { get; set; }

            [DataMember(Order = 2)]
            public string SettlementContent { get; set; }
        }

        [DataContract]
        public class Result : Response
        {
            [DataMember(Order = 0)]
            public SettlementDto Settlement { get; set; }
        }
    }
}
