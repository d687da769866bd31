/*
 * A WPF validation rule that fails with a localized required-field message unless the bound value,
 * taken as a string, passes the HasValue extension.
 */
using System.Globalization;
using System.Windows.Controls;
using Rallavik.i18n;

using Rallavik.Online.OnlineBooking.Backend.Client.Common;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;

using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Validation
{
    public class RequiredFieldValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            try
            {
				// A non-string value becomes null through the as cast before HasValue is called.
				// Any exception from the call is reported as the required-field error.
				return (value as string).HasValue() ? ValidationResult.ValidResult : new ValidationResult(false, Resource.ErrorMessage_RequiredField);
            }
            catch
            {
                return new ValidationResult(false, Resource.ErrorMessage_RequiredField);
            }
        }
    }
}
