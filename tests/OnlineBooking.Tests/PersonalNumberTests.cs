/*
 * Parses personal numbers for several cultures and checks them against the Luhn and
 * temporary-number specifications and against the per-culture validators and their sex rule. It
 * also checks an Icelandic tenant's number and postal-code validators. Parse handles strings with
 * separators and century signs. The constructor that takes a date and extra digits covers cases no
 * parsed string produces.
 */
using System;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Specifications;
using Rallavik.Online.OnlineBooking.TenantCountries;
using Rallavik.Online.OnlineBooking.Validation;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// Personal-number rules: the Luhn check of a normal number and the form of a temporary one.
    /// </summary>
    public class PersonalNumberTests
    {
        /// <summary>
        /// For 8112189876, Luhn doubles every other digit from the first: 16→7, 2, 2, 18→9 and 14→5
        /// sum to 25, the rest also sum to 25, and the total of 50 is a multiple of ten. Ending in
        /// 7 gives 51 and fails, and a letter fails too.
        /// </summary>
        [Theory]
        [InlineData("19811218-9876", true)]
        [InlineData("198112189876", true)]
        [InlineData("811218-9876", true)]
        [InlineData("19811218-9877", false)]
        [InlineData("19811218-98T6", false)]
        public void A_normal_number_must_pass_the_Luhn_check(string number, bool valid)
        {
            // Twelve digits, ten digits, and the form with a hyphen all parse to the same birth
            // date.
            var id = PersonalIdentification.Parse(number, "sv-SE");

            Assert.Equal(new DateTime(1981, 12, 18), id.BirthDate);
            Assert.Equal(valid, new NormalSocialSecurityNumberSpecification().IsSatisfied(id));
        }

        /// <summary>
        /// A number is temporary when the extra digits hold a letter while the third is a digit.
        /// 9T86 qualifies, 98T6 has its letter third, and 9876 has no letter.
        /// </summary>
        [Theory]
        [InlineData("9T86", true)]
        [InlineData("98T6", false)]
        [InlineData("9876", false)]
        public void A_temporary_number_has_letters_and_a_digit_third(string extraDigits, bool temporary)
        {
            var id = new PersonalIdentification(new DateTime(1981, 12, 18), extraDigits);

            Assert.Equal(temporary, new ReserveSocialSecurityNumberSpecification().IsSatisfied(id));
        }

        [Fact]
        public void A_Finnish_number_takes_its_century_from_the_sign()
        {
            // The A sign puts the two-digit year 52 in the 2000s, and the four characters after it
            // become the extra digits.
            var id = PersonalIdentification.Parse("131052A308T", "fi-FI");

            Assert.Equal(new DateTime(2052, 10, 13), id.BirthDate);
            Assert.Equal("308T", id.ExtraDigits);
        }

        /// <summary>
        /// The sex follows the parity of the individual number's last digit: 123 is odd and male,
        /// while 122 and 124 are even and female.
        /// </summary>
        [Theory]
        [InlineData("nb-NO", "01019012345", (int)PersonalNumberValidationResult.IsMale)]
        [InlineData("nb-NO", "01019012245", (int)PersonalNumberValidationResult.IsFemale)]
        [InlineData("fi-FI", "010190-124N", (int)PersonalNumberValidationResult.IsFemale)]
        public void A_Norwegian_or_Finnish_patient_number_is_valid_and_gives_the_sex_of_its_individual_number(string culture, string number, int sex)
        {
            var validator = PersonalValidatorFactory.GetValidator(culture);
            var id = PersonalIdentification.Parse(number, culture);

            Assert.True(validator.Validate(id));
            Assert.Equal(sex, ((PersonalNumberValidation)validator).GetSex(id));
        }

        [Fact]
        public void An_Icelandic_tenant_checks_the_check_digit_century_and_postal_code()
        {
            TenantCountry iceland = TenantCountry.GetCountryBy("is-IS");

            // The weights 3,2,7,6,5,4,3,2 on 1,2,0,1,7,4,3,3 sum to 79. 79 mod 11 is 2, and 11 − 2
            // gives the check digit 9, which 3399 has and 3389 does not.
            Assert.True(iceland.PersonalNumberValidator.Validate(PersonalIdentification.Parse("120174-3399", "is-IS")));
            Assert.False(iceland.PersonalNumberValidator.Validate(PersonalIdentification.Parse("120174-3389", "is-IS")));
            // The check digit is right, but the last digit 7 does not match a birth year in the
            // 1900s.
            Assert.False(iceland.PersonalNumberValidator.Validate(new PersonalIdentification(new DateTime(1974, 1, 12), "3397")));
            // Three digits are accepted and four are not.
            Assert.True(iceland.PostalCodeValidator.IsValid("101"));
            Assert.False(iceland.PostalCodeValidator.IsValid("1010"));
        }
    }
}
