/*
 * Single check that returns whether the given postal code string is valid.
 */
namespace Rallavik.Online.OnlineBooking.Validation
{
    public interface IPostalCodeValidator
    {
        bool IsValid(string postalCode);
    }
}
