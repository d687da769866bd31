/*
 * Reduced contact shape with email, mobile phone and a transfer-form address.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
    public class ContactInfoDto
    {
        public string Email { get; set; }
        public string MobilePhone { get; set; }
        public AddressDto Address { get; set; }
    }
}
