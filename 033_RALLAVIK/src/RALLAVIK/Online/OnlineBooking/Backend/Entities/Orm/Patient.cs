/*
 * Minimal patient entity with names, birth date and personal identification text; equality
 * compares Id only, so unsaved patients with Id 0 are equal.
 */
using System;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class Patient : IEntity<int>, IEquatable<Patient>
    {
        public int Id { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string DisplayedName { get; set; }
        public DateTime BirthDate { get; set; }
        public string PersonalIdentification { get; set; }

        public bool Equals(Patient other)
        {
            return Id == other.Id;
        }
    }
}
