/*
 * A request with no fields, and a result listing opt-in clinics as ClinicV2 items.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Optin
{
    using Model.Orm;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    public class GetOptinClinics
    {
        [DataContract]
        public class Request : Rallavik.Online.OnlineBooking.Commands.Request
        {
        }

        [DataContract]
        public class Result : Response
        {
            [DataMember(Order = 1)]
            public IList<ClinicV2> Clinics { get; set; } = new List<ClinicV2>();
        }
    }
}
