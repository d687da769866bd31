/*
 * Person entity shared by patients and customers, holding id, birth date, names, SSN and contact
 * details, with anonymization that clears everything except Id.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Utils.Date;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class PersonV3 : IEntity<int>
    {
        [DataMember(Order = 0)]
        public int Id { get; set; }

        private DateTime? _birthdate;
        [DataMember(Order = 1)]
        public DateTime? BirthDate
        {
            // A stored date in year 1800 or earlier reads as null; for example, DateTime.MinValue
            // (year 1) comes back null while the field still holds it.
            get => _birthdate.HasValue ? (_birthdate.Value.Year > 1800 ? _birthdate : null) : null;
            set => _birthdate = value;
        }

        [DataMember(Order = 2)]
        public string FirstName { get; set; }

        [DataMember(Order = 3)]
        public string LastName { get; set; }

        [DataMember(Order = 4)]
        public string SSN { get; set; }
        
        [DataMember(Order = 5)]
        public ContactInfo ContactInformation { get; set; } = new ContactInfo();

        public virtual void Anonymize()
        {
            FirstName = null;
            LastName = null;
            BirthDate = null;
            SSN = null;
            // Drops the whole contact object instead of calling its Anonymize, so no address or
            // phone survives.
            ContactInformation = null;
        }
    }
}
