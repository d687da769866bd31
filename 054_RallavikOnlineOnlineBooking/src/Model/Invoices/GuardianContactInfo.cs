/*
 * Holds a guardian's contact details for invoicing: SSN, name, two address lines, postal code,
 * city and home phone, keyed by an integer id.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class GuardianContactInfo : IEntity<int>
    {
        public int Id { get; set; }
        public string SSN { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Address { get; set; }
        public string Address2 { get; set; }
        public string PostalCode { get; set; }
        public string City { get; set; }
        public string PhoneHome { get; set; }
    }
}
