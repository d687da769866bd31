/*
 * Stored tooth insurance company with its organisation number, name, postal place and contact
 * details.
 */
namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    public class InsuranceCompany : IEntity<int>
    {
        public int Id { get; set; }
        public string OrgNumber { get; set; }
        public string OrgName { get; set; }
        public string PostalCode { get; set; }
        public string City { get; set; }
        public string ContactPhone { get; set; }
        public string EmailAdress { get; set; }
    }
}
