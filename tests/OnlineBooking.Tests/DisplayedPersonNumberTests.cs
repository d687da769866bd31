/*
 * Checks how DisplayedPersonalNumberBuilderFactory formats a birth date and extra digits for each
 * culture, and that an unknown culture throws. It also checks how SwedishPersonalNumberValidation
 * judges the extra digits and reads the sex from them. Each test builds its own input, with no
 * shared state.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The displayed personal number of each country, and the Swedish number check that rests on it.
    /// </summary>
    public class DisplayedPersonNumberTests
    {
        /// <summary>
        /// Sweden writes the full year, while Norway, Finland and Iceland write a two-digit year;
        /// Finland's sign changes from '-' for 1981 to 'A' for 2005.
        /// </summary>
        [Theory]
        [InlineData("sv-SE", 1981, "19811218-9876")]
        [InlineData("nb-NO", 1981, "181281-9876")]
        [InlineData("fi-FI", 1981, "181281-9876")]
        [InlineData("fi-FI", 2005, "181205A9876")]
        [InlineData("is-IS", 1981, "181281-9876")]
        public void Each_culture_writes_the_number_in_its_own_form(string culture, int year, string expected)
        {
            var builder = DisplayedPersonalNumberBuilderFactory.CreateBuilder(culture);

            Assert.Equal(expected, builder.GetDisplayedPersonNumber(new DateTime(year, 12, 18), "9876"));
        }

        [Fact]
        public void An_unsupported_culture_is_refused()
        {
            // de-DE stands for any culture the factory has no builder for.
            Assert.Throws<NotSupportedException>(() => DisplayedPersonalNumberBuilderFactory.CreateBuilder("de-DE"));
        }

        /// <summary>
        /// With 9866 the third digit is 6, even, so female; with 9876 it is 7, odd, so male. Three
        /// digits are invalid and give Invalid as the sex.
        /// </summary>
        [Theory]
        [InlineData("9866", true, (int)PersonalNumberValidationResult.IsFemale)]
        [InlineData("9876", true, (int)PersonalNumberValidationResult.IsMale)]
        [InlineData("987", false, (int)PersonalNumberValidationResult.Invalid)]
        public void A_Swedish_number_gives_its_sex_from_the_third_extra_digit(string extraDigits, bool valid, int sex)
        {
            var validation = new SwedishPersonalNumberValidation();
            var id = new PersonalIdentification(new DateTime(1981, 12, 18), extraDigits);

            Assert.Equal(valid, validation.Validate(id));
            Assert.Equal(sex, validation.GetSex(id));
        }
    }
}
