/*
 * Returns one Guardian, which stays null unless the handler sets it.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    using Model;

    [DataContract]
    public sealed class GuardianPatientResponse : Response
    {
        [DataMember(Order = 1)]
        public Guardian Guardian { get; set; }
    }
}
