/*
 * Serializable clinic with name, profession, numbers, contact and invoicing info, and its
 * clinicians. Two clinics are equal when Id and DatabaseId match, whatever the other fields hold.
 * That equality, with a hash built from the same two fields, decides matches in sets and
 * dictionaries.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Orm
{
    [DataContract]
    public class ClinicV2 : IEntity<int>, System.IEquatable<ClinicV2>
    {
        public ClinicV2()
        {
        }

        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 1)]
        public System.Guid DatabaseId { get; set; }

        /// <summary>
        /// Data-annotation validation limits Name to 174 characters.
        /// </summary>
        [StringLength(174)]
        [DataMember(IsRequired = true, Order = 2)]
        public string Name { get; set; }

        [DataMember(Order = 3)]
        public string Profession { get; set; }

        [DataMember(Order = 4)]
        public string ClinicNumber { get; set; }

        [DataMember(Order = 5)]
        public string ExternalId { get; set; }

        [DataMember(Order = 6)]
        public ContactInfo ContactInformation { get; set; } = new();

        [DataMember(Order = 7)]
        public InvoicingInfo InvoicingInfo { get; set; } = new();

        /// <summary>
        /// Membership here uses ClinicianV2 equality, so clinicians with the same Id, ClinicId and
        /// DatabaseId count only once.
        /// </summary>
        [DataMember(Order = 8)]
        public HashSet<ClinicianV2> Clinicians { get; set; } = new();

        public override bool Equals(object obj)
        {
            var clinic = obj as ClinicV2;
            if (clinic == null)
            {
                return false;
            }
            return Equals(clinic);
        }

        /// <summary>
        /// Expects a non-null argument, because a null one throws NullReferenceException when
        /// clinic.Id is read.
        /// </summary>
        public bool Equals(ClinicV2 clinic)
        {
            if (Id.Equals(clinic.Id))
            {
                return DatabaseId.Equals(clinic.DatabaseId);
            }
            return false;
        }

        public override int GetHashCode()
        {
            // Uses only the fields that Equals compares, so equal clinics hash alike. In the
            // default unchecked context the product wraps on overflow.
            return (17 * (23 + Id.GetHashCode()) * (23 + DatabaseId.GetHashCode()));
        }
    }
}
