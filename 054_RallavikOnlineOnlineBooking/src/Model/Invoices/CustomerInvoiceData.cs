/*
 * Keeps a customer's invoicing name, address and phone numbers as an entity keyed by an int Id,
 * with an optional link to a guardian contact.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class CustomerInvoiceData : IEntity<int>
    {
        public int Id { get; set; }

        /// <summary>
        /// A string here, unlike the int Number on Invoice.
        /// </summary>
        public string Number { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Address { get; set; }
        public string Address2 { get; set; }

        public string PostalCode { get; set; }
        public string City { get; set; }
        public string HomePhone { get; set; }
        public string Fax { get; set; }
        public string Mobile { get; set; }
        public string WorkPhone { get; set; }

        /// <summary>
        /// Navigation to the guardian contact; EconomicResposnsibleId below holds its key and may
        /// be null.
        /// </summary>
        public GuardianContactInfo EconomicResposnsible { get; set; }

        public int? EconomicResposnsibleId { get; set; }
    }
}
