using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Helpers;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The reminder and login SMS go to the mobile number in its international form.
    /// </summary>
    public class MobileNumberTests
    {
        [Theory]
        [InlineData("47123456")]
        [InlineData("4747123456")]
        public void A_Norwegian_mobile_number_that_begins_with_47_gets_the_country_code_once(string number)
        {
            Assert.Equal("+4747123456", MobileNumberHelpers.Check(number, Country.Norway));
        }
    }
}
