/*
 * Passes a personal identification whose ExtraDigits has exactly four characters and whose string
 * form, minus its first two characters, passes the Luhn check.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Utils.Specifications;
using System;
using System.Linq.Expressions;
using Rallavik.Online.Infrastructure.Utils.SSN;

namespace Rallavik.Online.OnlineBooking.Specifications
{
    public class NormalSocialSecurityNumberSpecification : Specification<PersonalIdentification>
    {
        protected override Expression<Func<PersonalIdentification, bool>> DefinePredicate()
        {
            return x => IsValid(x);
        }

        private bool IsValid(PersonalIdentification personalNumber)
        {
            string number = personalNumber.ToString();

            // The length test runs first, so a wrong-length suffix fails without running the
            // checksum.
            if (personalNumber.ExtraDigits.Length != 4)
                return false;

            return LuhnAlgorithm.CheckDigits(number.Remove(0, 2));
        }
    }
}
