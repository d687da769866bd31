/*
 * Accepts only eight-character strings made of "333" followed by five digits, such as "33312345";
 * null fails before the regex runs.
 */
using Rallavik.Online.Infrastructure.Utils.Specifications;
using System;
using System.Linq.Expressions;
using System.Text.RegularExpressions;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Certificates
{
    public class ClinicNumberSpecification : Specification<string>
    {
        protected override Expression<Func<string, bool>> DefinePredicate()
        {
            return number => number != null && Regex.IsMatch(number, @"^(333)\d{5}$");
        }
    }
}
