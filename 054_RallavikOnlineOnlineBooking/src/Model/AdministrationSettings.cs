/*
 * Holds the minimum versions required of the Rallavik client and of the backend, plus a creation
 * time, as a data contract. Both version strings start as "0.0", the text of an empty Version. Two
 * instances are equal when both version strings match, whatever their Created values, and the hash
 * uses the same two strings, so it agrees with Equals.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class AdministrationSettings
    {
        public AdministrationSettings()
        {
            // Local clock time, not UTC; Equals and GetHashCode ignore it.
            Created = DateTime.Now;

            MinimalRallavikVersion = new Version().ToString();
            MinimalBackendVersion = new Version().ToString();
        }

        #region Properties

        [Required]
        [DataMember(IsRequired = true, Order = 0)]
        public string MinimalRallavikVersion { get; set; }

        [Required]
        [DataMember(IsRequired = true, Order = 1)]
        public string MinimalBackendVersion { get; set; }

        [Required]
        [DataMember(IsRequired = true, Order = 2)]
        public DateTime Created { get; set; }
        #endregion

        public override int GetHashCode()
        {
            // Example: with only MinimalRallavikVersion set to v, the hash is 41 * 59 +
            // v.GetHashCode(); a null version is skipped rather than throwing.
            var hashCode = 41;

            if (MinimalRallavikVersion != null)
                hashCode = hashCode * 59 + MinimalRallavikVersion.GetHashCode();

            if (MinimalBackendVersion != null)
                hashCode = hashCode * 59 + MinimalBackendVersion.GetHashCode();

            return hashCode;
        }

        public override bool Equals(object obj)
        {
            var other = obj as AdministrationSettings;

            if (other is null)
                return false;

            // String == compares ordinally, and two null versions count as equal.
            return MinimalRallavikVersion == other.MinimalRallavikVersion &&
                   MinimalBackendVersion == other.MinimalBackendVersion;
        }
    }
}
