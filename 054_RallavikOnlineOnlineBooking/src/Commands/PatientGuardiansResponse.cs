/*
 * Returns one Patient, which stays null unless the handler sets it.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientGuardiansResponse : Response
    {
        [DataMember(Order = 1)]
        public Patient Patient { get; set; }
    }
}
