using System.Text.RegularExpressions;

namespace Rallavik.Online.OnlineBooking.Validation
{
    // The postal-code rules of the tenant countries (TenantCountry): Sweden five digits
    // (written "NNN NN" or together), Norway four, Finland five, Iceland three.

    public abstract class PostalCodeValidator : IPostalCodeValidator
    {
        private readonly Regex _format;

        protected PostalCodeValidator(string pattern)
        {
            _format = new Regex(pattern);
        }

        public bool IsValid(string postalCode) => postalCode != null && _format.IsMatch(postalCode.Trim());
    }

    public class SwedishPostalCodeValidator : PostalCodeValidator
    {
        public SwedishPostalCodeValidator() : base(@"^\d{3} ?\d{2}$") { }
    }

    public class NorwegianPostalCodeValidator : PostalCodeValidator
    {
        public NorwegianPostalCodeValidator() : base(@"^\d{4}$") { }
    }

    public class FinnishPostalCodeValidator : PostalCodeValidator
    {
        public FinnishPostalCodeValidator() : base(@"^\d{5}$") { }
    }

    public class IcelandicPostalCodeValidator : PostalCodeValidator
    {
        public IcelandicPostalCodeValidator() : base(@"^\d{3}$") { }
    }
}
