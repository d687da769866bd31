using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class SMSTests
    {
        // A mobile number with a country code ("+" or "00") is written in international form: digits only, and the
        // trunk zero after a Nordic code dropped; fewer than 8 digits is no mobile number.
        [Theory]
        [InlineData("+46 070-123 45 67", true, "+46701234567")]
        [InlineData("0046 70 123 45 67", true, "+46701234567")]
        [InlineData("+47 912 34 567", true, "+4791234567")]
        [InlineData("+47 1234", false, "")]
        public void MobileNumbersAreWrittenInInternationalForm(string entered, bool valid, string expected)
        {
            string number = entered;
            string message = "";
            bool ok = new SMS().CheckMobile(ref number, ref message);
            Assert.Equal(valid, ok);
            if (valid)
                Assert.Equal(expected, number);
        }
    }
}
