/*
 * A WPF validation rule that checks a bound value with the data-annotations email check and
 * reports a localized invalid-email message when it fails or throws.
 */
using System.ComponentModel.DataAnnotations;
using System.Globalization;
using System.Windows.Controls;
using ValidationResult = System.Windows.Controls.ValidationResult;

using Rallavik.Online.OnlineBooking.Backend.Client.Common;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;
using Rallavik.i18n;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Validation
{
    public class EmailValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            try
            {
                EmailAddressAttribute eaa = new EmailAddressAttribute();
                // EmailAddressAttribute.IsValid returns true for null, so an empty, unset field
                // passes this rule. Any non-string value returns false.
                return eaa.IsValid(value) ? ValidationResult.ValidResult : new ValidationResult(false, Resource.ErrorMessage_InvalidEmail);
            }
            catch
            {
                // Any exception from the check is reported the same way as a bad address.
                return new ValidationResult(false, Resource.ErrorMessage_InvalidEmail);
            }
        }
    }
}
