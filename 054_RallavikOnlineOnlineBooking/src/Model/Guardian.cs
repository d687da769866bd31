/*
 * Models a guardian keyed by a PersonalIdentification, with the patients linked to it and the
 * guardian's name, phone and address.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class Guardian : IEntity<PersonalIdentification>
    {
        /// <summary>
        /// Chains to the other constructor with null, so Id stays null until it is set.
        /// </summary>
        public Guardian() : this(null)
        {
        }

        public Guardian(PersonalIdentification ssn)
        {
            Id = ssn;    
        }

        [DataMember(Order = 0)]
        public PersonalIdentification Id { get; set; }

        [DataMember(Order = 1)]
        public IEnumerable<GuardianPatient> Patients { get; set; }

        /// <summary>
        /// Only Id and Patients have DataMember, so under DataContract the name, phone and address
        /// fields below are not serialized.
        /// </summary>
        public string FirstName { get; set; }

        public string LastName { get; set; }

        public string Mobile { get; set; }

        public string Telephone { get; set; }

        public string Address1 { get; set; }

        public string Address2 { get; set; }

        public string Zip { get; set; }

        public string City { get; set; }
    }
}
