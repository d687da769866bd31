/*
 * Recognizes a temporary personal identification. ExtraDigits must have four characters, include
 * at least one letter and have a digit in third position, so "AB12" passes and "12AB" fails.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Utils.Specifications;
using System;
using System.Linq;
using System.Linq.Expressions;

namespace Rallavik.Online.OnlineBooking.Specifications
{
    public class ReserveSocialSecurityNumberSpecification : Specification<PersonalIdentification>
    {
        protected override Expression<Func<PersonalIdentification, bool>> DefinePredicate()
        {
            return x => IsTemporary(x);
        }

        private bool IsTemporary(PersonalIdentification personalNumber)
        {
            if (personalNumber.ExtraDigits.Length != 4)
                return false;

            return personalNumber.ExtraDigits.Any(char.IsLetter) && char.IsDigit(personalNumber.ExtraDigits[2]);
        }
    }
}
