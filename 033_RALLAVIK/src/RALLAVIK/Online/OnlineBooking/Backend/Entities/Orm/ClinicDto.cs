/*
 * Plain entities filled through the Dommel maps from the Employee and Business tables. Equality
 * through IEquatable compares only Id, so two instances with Id 7 are equal even when their names
 * or addresses differ.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class Clinician : Model.IEntity<int>, IEquatable<Clinician>
    {
        public int Id { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string DisplayedName { get; set; }
        public string Title { get; set; }
        /// <summary>
        /// Nullable, so that a database NULL in Active stays distinct from false.
        /// </summary>
        public bool? Active { get; set; }
        public bool Equals(Clinician other)
        {
            return Id == other.Id;
        }
    }

    public class Clinic : Model.IEntity<int>, IEquatable<Clinic>
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string ClinicNumber { get; set; }
        public string Profession { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string Postalcode { get; set; }
        public string City { get; set; }
        public string Home { get; set; }
        public string Work { get; set; }
        public string Mobile { get; set; }
        public string Email { get; set; }
        public string ExternalId { get; set; }
        public string OrganizationNumber { get; set; }
        /// <summary>
        /// Same Id-only rule as Clinician: every field other than Id is ignored.
        /// </summary>
        public bool Equals(Clinic other)
        {
            return Id == other.Id;
        }
    }
}
