using System;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Utils.Date;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Class representing a person
    /// </summary>
    [DataContract]
    public class PersonV2 : MainActor
    {
        /// <summary>
        /// Holds the value as set; the getter filters it.
        /// </summary>
        private DateTime? _birthdate;

        /// <summary>
        /// Date of birthday
        /// 
        /// Note: returns null if birthdate year is 1800 or earlier
        /// </summary>
        [DataMember(Order = 10)]
        public DateTime? BirthDate
        {
            get
            {
                // Years up to and including 1800 are treated as no birth date, so a stored
                // 1800-01-01 reads back as null.
                if (_birthdate != null)
                    if (_birthdate.Value.Year > 1800)
                        return _birthdate;
                return null;
            }
            set => _birthdate = value;
        }

        /// <summary>
        /// First name of the person
        /// </summary>
        [DataMember(Order = 11)] 
        public string FirstName { get; set; }

        /// <summary>
        /// Last name of the person
        /// </summary>
        [DataMember(Order = 12)]
        public string LastName { get; set; }

        [DataMember(Order = 13)]
        public string PersonalNumber { get; set; }

        /// <summary>
        /// Anonymize below clears PersonalNumber and SSN.
        /// </summary>
        [DataMember(Order = 14)]
        public string SSN { get; set; }

        /// <summary>
        /// Age of the person
        /// 
        /// Note: 0 ( zero ) if the age is unknown by us (no birthdate)
        /// </summary>
        public double Age => BirthDate?.CalculateYearsTo(DateTime.UtcNow) ?? 0;

        public override void Anonymize()
        {
            // Base call clears address, phone and email fields before the name and identity fields
            // are cleared here.
            base.Anonymize();
            FirstName = null;
            LastName = null;
            BirthDate = null;
            PersonalNumber = null;
            SSN = null;
        }
    }
}
