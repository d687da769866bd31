/*
 * Returns one patient, which stays null unless the handler sets it.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class NewPatientResponse : Response
    {
        [DataMember(Order = 1)]
        public Patient Patient { get; set; }
    }
}
