/*
 * Records that a clinician at a clinic in a given database has given personal-data consent of a
 * named type. The type is stored as text, so it is serialized as a string. Clone parses that text
 * back into ClinicianPersonalDataType and rebuilds the copy through the enum constructor. Equality
 * goes by clinician, clinic and database id only, while the hash also takes in the type text.
 */
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Enums;
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class ClinicianPersonalDataConsent : ICloneable<ClinicianPersonalDataConsent>
    {
        public ClinicianPersonalDataConsent(int clinicianId, Guid opusDatabaseId, int clinicId, ClinicianPersonalDataType clinicianPersonalDataType)
        {
            ClinicianId = clinicianId;
            ClinicId = clinicId;
            OpusDatabaseID = opusDatabaseId;
            ClinicianPersonalDataType = clinicianPersonalDataType.ToString();
        }

        /// <summary>
        /// Stores the given text as it is, without checking it against ClinicianPersonalDataType;
        /// Clone later parses it back.
        /// </summary>
        public ClinicianPersonalDataConsent(int clinicianId, Guid opusDatabaseId, int clinicId, string clinicianPersonalDataType)
        {
            ClinicianId = clinicianId;
            ClinicId = clinicId;
            OpusDatabaseID = opusDatabaseId;
            ClinicianPersonalDataType = clinicianPersonalDataType.ToString();
        }

        [DataMember(Order = 0, IsRequired = true)]
        [Required]
        public int ClinicianId { get; set; }

        [DataMember(Order = 1, IsRequired = true)]
        [Required]
        public int ClinicId { get; set; }

        [DataMember(Order = 2, IsRequired = true)]
        [Required]
        public Guid OpusDatabaseID { get; set; }

        [DataMember(Order = 3, IsRequired = true)]
        [StringLength(100)]
        public string ClinicianPersonalDataType { get; set; }

        /// <summary>
        /// Null and other runtime types, subclasses included, compare unequal; the same reference
        /// is equal without any field check.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }
            if (ReferenceEquals(this, obj))
            {
                return true;
            }
            if (this.GetType() != obj.GetType())
            {
                return false;
            }

            return Equals((ClinicianPersonalDataConsent)obj);
        }

        /// <summary>
        /// Only clinician, clinic and database id are compared, so two consents of different types
        /// for the same clinician are equal here.
        /// </summary>
        public bool Equals(ClinicianPersonalDataConsent clinicianPersonalDataConsent)
        {

            return this.ClinicianId.Equals(clinicianPersonalDataConsent.ClinicianId) 
                    && ClinicId.Equals(clinicianPersonalDataConsent.ClinicId)
                    && OpusDatabaseID.Equals(clinicianPersonalDataConsent.OpusDatabaseID);
        }

        public override int GetHashCode()
        {
            // Multiplies by 23 plus each component hash rather than adding it; an int hashes to
            // its own value, so ClinicianId 5 gives 17 * 28 = 476 after the first step. The type
            // text counts as 0 when null.
            int hashCode = 17;

            hashCode = hashCode * (23 + ClinicianId.GetHashCode());
            hashCode = hashCode * (23 + ClinicId.GetHashCode());
            hashCode = hashCode * (23 + OpusDatabaseID.GetHashCode());
            hashCode = hashCode * (23 + (ClinicianPersonalDataType == null ? 0 : ClinicianPersonalDataType.GetHashCode()));

            return hashCode;
        }

        /// <summary>
        /// Round-trips the stored text through ClinicianPersonalDataType and the enum constructor,
        /// so the copy holds that enum value's name.
        /// </summary>
        public ClinicianPersonalDataConsent Clone()
        {
            var type = EnumUtils.ParseEnum<ClinicianPersonalDataType>(ClinicianPersonalDataType);
            return new ClinicianPersonalDataConsent(ClinicianId, OpusDatabaseID, ClinicId, type);
        }
    }
}
