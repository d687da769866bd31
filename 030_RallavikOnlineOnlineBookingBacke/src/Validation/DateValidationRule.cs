/*
 * A WPF validation rule that accepts a missing value or any date on or after today, and rejects
 * earlier dates or values that are not dates.
 */
using System;
using System.Globalization;
using System.Windows.Controls;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Validation
{
    public class DateValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            try
            {
                if (value == null)
                {
                    return ValidationResult.ValidResult;
                }
                else
                {
                    // The comparison is against DateTime.Today, which is midnight, so any time
                    // today passes. A value that is not a DateTime makes the cast throw, and the
                    // catch turns that into a failure with no error message.
                    return (((DateTime)value) >= DateTime.Today) ? ValidationResult.ValidResult : new ValidationResult(false, null);
                }
            }
            catch
            {
                return new ValidationResult(false, null);
            }
        }
    }
}
