/*
 * A WPF validation rule that matches the bound text against a phone-number pattern with a
 * one-second match timeout, reporting a localized invalid-phone message on mismatch or on any
 * exception.
 */
using System;
using System.Globalization;
using System.Text.RegularExpressions;
using System.Windows.Controls;
using Rallavik.i18n;

using Rallavik.Online.OnlineBooking.Backend.Client.Common;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;

using Rallavik.Online.Infrastructure.Extensions;


namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Validation
{
    public class PhoneValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            try
            {
                // The pattern allows an optional 00 or + prefix with a country code, then digit
                // groups joined by optional hyphens or closing parentheses. The outer group must
                // repeat at least four times. If matching runs past one second, it throws
                // RegexMatchTimeoutException, which the catch reports as invalid.
                var regEx = new Regex(@"^((?:(?:(?:00|\+)([1-4]\d\d|[1-9]\d?))?[\-]?)?((?:\d{1,}\)?[\-]?){0,})(?:[\-]?[\-]?(\d+))){4,}$", RegexOptions.None, TimeSpan.FromSeconds(1));
                // A null or non-string value becomes null here, and IsMatch then throws
                // ArgumentNullException. The catch below turns that into the invalid-phone result.
                string telefonnr = value as string;

                return regEx.IsMatch(telefonnr) ? ValidationResult.ValidResult : new ValidationResult(false, Resource.ErrorMessage_InvalidPhoneNumber);
            }
            catch
            {
                return new ValidationResult(false, Resource.ErrorMessage_InvalidPhoneNumber);
            }
        }
    }
}
