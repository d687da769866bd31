/*
 * Works out what changed between two copies of a database record, for upload. Compare treats a
 * null side as an empty database and keeps the updated record when any of its own compared fields
 * differ. It then runs the generic Diff three times: clinics keyed by ID, clinicians gathered from
 * every clinic and keyed by clinic and id, and treatments keyed by ID. Each result fills the
 * matching added, changed and removed arrays, and removed items are kept only when includeRemoved
 * is set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// What changed in a database between an original and an updated copy: the clinics, clinicians
    /// (matched by clinic and id) and treatments added, removed or changed, and the database record
    /// itself when its own fields changed. This is what the database sync uploads.
    /// </summary>
    [DataContract]
    public class RallavikDatabaseDiff
    {
        [DataMember(Order = 0)] public Guid RallavikDatabaseID { get; set; }
        /// <summary>The updated database when its own fields changed, else null.</summary>
        [DataMember(Order = 1)] public RallavikDatabase ChangedRallavikDatabase { get; set; }
        /// <summary>
        /// Arrays start empty so HasChanges and callers can read Length on a newly built diff
        /// without null checks.
        /// </summary>
        [DataMember(Order = 2)] public Clinic[] AddedClinics { get; set; } = new Clinic[0];
        [DataMember(Order = 3)] public Clinic[] RemovedClinics { get; set; } = new Clinic[0];
        [DataMember(Order = 4)] public Clinic[] ChangedClinics { get; set; } = new Clinic[0];
        [DataMember(Order = 5)] public Clinician[] AddedClinicians { get; set; } = new Clinician[0];
        [DataMember(Order = 6)] public Clinician[] RemovedClinicians { get; set; } = new Clinician[0];
        [DataMember(Order = 7)] public Clinician[] ChangedClinicians { get; set; } = new Clinician[0];
        [DataMember(Order = 8)] public Treatment[] AddedTreatments { get; set; } = new Treatment[0];
        [DataMember(Order = 9)] public Treatment[] RemovedTreatments { get; set; } = new Treatment[0];
        [DataMember(Order = 10)] public Treatment[] ChangedTreatments { get; set; } = new Treatment[0];

        /// <summary>
        /// A single added treatment is enough to make this true, as is a changed database record
        /// with every array empty.
        /// </summary>
        public bool HasChanges =>
            ChangedRallavikDatabase != null || AddedClinics.Length + RemovedClinics.Length + ChangedClinics.Length
            + AddedClinicians.Length + RemovedClinicians.Length + ChangedClinicians.Length
            + AddedTreatments.Length + RemovedTreatments.Length + ChangedTreatments.Length > 0;

        /// <summary>
        /// With includeRemoved false, items missing from the updated copy are not reported as removed
        /// (only additions and changes count).
        /// </summary>
        public static RallavikDatabaseDiff Compare(RallavikDatabase original, RallavikDatabase updated, bool includeRemoved = true)
        {
            // With a null original, every clinic, clinician and treatment of the updated copy
            // comes out as added.
            original ??= new RallavikDatabase();
            updated ??= new RallavikDatabase();
            var diff = new RallavikDatabaseDiff { RallavikDatabaseID = updated.RallavikDatabaseID };

            // RegisteredOnline, StatusUpdated and Active are not compared, so a change to only
            // those leaves ChangedRallavikDatabase null.
            if (original.Name != updated.Name || original.Version != updated.Version || original.Culture != updated.Culture || original.AccountID != updated.AccountID)
            {
                diff.ChangedRallavikDatabase = updated;
            }

            var (addedClinics, removedClinics, changedClinics) = Diff(original.Clinics, updated.Clinics, c => c.ID, SameClinic);
            diff.AddedClinics = addedClinics;
            diff.ChangedClinics = changedClinics;
            // Removed items are still computed but replaced by an empty array when includeRemoved
            // is false.
            diff.RemovedClinics = includeRemoved ? removedClinics : new Clinic[0];

            // Because the key is (ClinicID, ID), a clinician moved to another clinic shows as
            // removed under the old key and added under the new one.
            var (addedClinicians, removedClinicians, changedClinicians) = Diff(
                original.Clinics.SelectMany(c => c.Clinicians), updated.Clinics.SelectMany(c => c.Clinicians),
                c => (c.ClinicID, c.ID), SameClinician);
            diff.AddedClinicians = addedClinicians;
            diff.ChangedClinicians = changedClinicians;
            diff.RemovedClinicians = includeRemoved ? removedClinicians : new Clinician[0];

            // Treatment.Equals compares every field, including ID and RallavikDatabaseID, so any
            // field difference counts as a change.
            var (addedTreatments, removedTreatments, changedTreatments) = Diff(original.Treatments, updated.Treatments, t => t.ID, (a, b) => a.Equals(b));
            diff.AddedTreatments = addedTreatments;
            diff.ChangedTreatments = changedTreatments;
            diff.RemovedTreatments = includeRemoved ? removedTreatments : new Treatment[0];

            return diff;
        }

        /// <summary>
        /// Example: before holds keys 1 and 2, after holds 2 and 3, and item 2 differs. Added is
        /// [3], removed is [1] and changed is [2].
        /// </summary>
        private static (T[] added, T[] removed, T[] changed) Diff<T, TKey>(IEnumerable<T> original, IEnumerable<T> updated, Func<T, TKey> key, Func<T, T, bool> same)
        {
            // A null sequence counts as empty. When keys repeat within one side, only the first
            // item in sequence order is kept.
            var before = (original ?? Enumerable.Empty<T>()).GroupBy(key).ToDictionary(g => g.Key, g => g.First());
            var after = (updated ?? Enumerable.Empty<T>()).GroupBy(key).ToDictionary(g => g.Key, g => g.First());
            var added = after.Where(a => !before.ContainsKey(a.Key)).Select(a => a.Value).ToArray();
            var removed = before.Where(b => !after.ContainsKey(b.Key)).Select(b => b.Value).ToArray();
            // Changed holds the updated item, not the original, so the upload carries the new
            // values.
            var changed = after.Where(a => before.TryGetValue(a.Key, out var b) && !same(b, a.Value)).Select(a => a.Value).ToArray();
            return (added, removed, changed);
        }

        /// <summary>
        /// ID is the match key and is not compared here. Nested clinicians are diffed separately.
        /// </summary>
        private static bool SameClinic(Clinic a, Clinic b) =>
            a.Name == b.Name && a.Address1 == b.Address1 && a.Address2 == b.Address2 && a.Postalcode == b.Postalcode && a.City == b.City
            && a.Home == b.Home && a.Work == b.Work && a.Fax == b.Fax && a.Mobile == b.Mobile && a.Email == b.Email && a.ExternalID == b.ExternalID
            && a.SMSSenderID == b.SMSSenderID && a.SMSSupplierId == b.SMSSupplierId && a.LinkMobilityUserName == b.LinkMobilityUserName
            && a.LinkMobilityPassword == b.LinkMobilityPassword && a.LinkMobilityServiceId == b.LinkMobilityServiceId && a.Order == b.Order;

        /// <summary>
        /// ClinicID and ID form the match key, so they are not compared here, and neither is
        /// RallavikDatabaseID.
        /// </summary>
        private static bool SameClinician(Clinician a, Clinician b) =>
            a.Title == b.Title && a.FirstName == b.FirstName && a.LastName == b.LastName && a.ExternalID == b.ExternalID && a.Order == b.Order
            && a.MaxConcurrentWebBookingsPerResource == b.MaxConcurrentWebBookingsPerResource
            && a.MaxConcurrentWebBookingsPerTimePeriod == b.MaxConcurrentWebBookingsPerTimePeriod && a.Active == b.Active;
    }
}
