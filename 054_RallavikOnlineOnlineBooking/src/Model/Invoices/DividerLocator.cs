/*
 * CreateDivider ignores the culture argument and always returns a new SwedishPaymentDivider.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class DividerLocator
    {
        public DividerLocator()
        {
        }

        public IPaymentDivider CreateDivider(string culture)
        {
            return new SwedishPaymentDivider();
        }
    }
}
