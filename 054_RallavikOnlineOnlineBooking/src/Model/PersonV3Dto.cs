/*
 * Flat transfer shape of a person with the same fields as PersonV3, using the reduced contact
 * shape and no birth-date cutoff.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class PersonV3Dto
    {
        public int Id { get; set; }
        public DateTime? BirthDate { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string SSN { get; set; }
        public ContactInfoDto ContactInformation { get; set; }
    }
}
