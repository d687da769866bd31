/*
 * Serializable clinician tied to a clinic and database, with names, title, active flag,
 * identifiers, address and contact info. Equality and the hash code both use Id, ClinicId and
 * DatabaseId, so two clinicians with the same Id at different clinics are distinct, for example in
 * a clinic's HashSet of clinicians.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Orm
{
    [DataContract]
    public class ClinicianV2 : IEntity<int>, System.IEquatable<ClinicianV2>
    {
        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 1)]
        public System.Guid DatabaseId { get; set; }

        [DataMember(Order = 2)]
        public int ClinicId { get; set; }

        [DataMember(Order = 3)]
        public string FirstName { get; set; }

        [DataMember(Order = 4)]
        public string LastName { get; set; }

        [DataMember(Order = 5)]
        public string DisplayedName { get; set; }

        [DataMember(Order = 6)]
        public string Title { get; set; }

        /// <summary>
        /// Nullable, so an unknown state stays distinct from inactive.
        /// </summary>
        [DataMember(Order = 7)]
        public bool? Active { get; set; }

        [DataMember(Order = 8)]
        public string ExternalID { get; set; } // external id

        [DataMember(Order = 9)]
        public string Initials { get; set; }

        [DataMember(Order = 10)]
        public string SSN { get; set; }

        //healthcare professional
        [DataMember(Order = 11)]
        public string HPR { get; set; }

        /// <summary>
        /// Defaults to a new instance, as ContactInformation below does, so neither is null unless
        /// assigned.
        /// </summary>
        [DataMember(Order = 12)]
        public Address Address { get; set; } = new();

        [DataMember(Order = 13)]
        public ContactInfo ContactInformation { get; set; } = new();

        public override bool Equals(object obj)
        {
            var clinician = obj as ClinicianV2;
            if (clinician == null)
            {
                return false;
            }
            return Equals(clinician);
        }

        /// <summary>
        /// All three keys must match. A null argument throws NullReferenceException.
        /// </summary>
        public bool Equals(ClinicianV2 clinician)
        {
            if (Id.Equals(clinician.Id))
            {
                if (ClinicId.Equals(clinician.ClinicId))
                {
                    return DatabaseId.Equals(clinician.DatabaseId);
                }
            }
            return false;
        }

        public override int GetHashCode()
        {
            // Multiplies one factor per key, giving equal clinicians equal hashes. In the default
            // unchecked context overflow wraps.
            return (17 * (23 + Id.GetHashCode()) * (23 + DatabaseId.GetHashCode()) * (23 + ClinicId.GetHashCode()));
        }

        /// <summary>
        /// Null name parts join as empty text, so with both names null the result is a single
        /// space.
        /// </summary>
        public string FullName
        {
            get
            {
                return FirstName + " " + LastName;
            }
        }
    }
}
