/*
 * A WPF validation rule that lets a null value through and otherwise requires the text to be made
 * up only of ASCII letters, digits and underscores.
 */
using System.Globalization;
using System.Text.RegularExpressions;
using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Validation
{
    public class SubdomainValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            if (value == null)
            {
                return ValidationResult.ValidResult;
            }
            // The pattern needs at least one character, so an empty string fails. A dot, a hyphen
            // or a space also fails.
            if (Regex.IsMatch((string)value, "^[a-zA-Z0-9_]+$"))
            {
                return ValidationResult.ValidResult;
            }
            return new ValidationResult(false, Resources.ManageSubDomainsView_ValidationError_WrongCharacters);
        }
    }
}
