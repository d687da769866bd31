/*
 * Plain transfer object for a person's name, identity numbers, optional birth date, postal address
 * and contact details, with only public get/set properties and no serialization attributes.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class PersonV2Dto
    {
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string PersonalNumber { get; set; }
        public DateTime? Birthdate { get; set; }
        public string SSN { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string Mobile { get; set; }
        public string Telephone { get; set; }
        public string Zip { get; set; }
        public string Email { get; set; }
    }
}
