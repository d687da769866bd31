using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class OpusSSNTests
    {
        private static OpusSSN Control(SSNFormatCulture culture)
        {
            var ssn = new OpusSSN();
            ssn.FormatCulture = culture;
            ssn.SSNControl = SSNControlType.SSN;
            return ssn;
        }

        // The same entry (day, month, four-digit year, number) is given back in each country's own form: Sweden
        // century-year-month-day and a dash, Norway (also the build's default) with dots and a space, Finland
        // day-month-year with the century sign ('+' 1800s, '-' 1900s, 'A' 2000s) before the number.
        [Theory]
        [InlineData(SSNFormatCulture.Sweden, "24121985 12345", "19851224-12345")]
        [InlineData(SSNFormatCulture.Norway, "24121985 12345", "24.12.1985 12345")]
        [InlineData(SSNFormatCulture.GetFromBuild, "24121985 12345", "24.12.1985 12345")]
        [InlineData(SSNFormatCulture.Finland, "24121985 12345", "241285-12345")]
        [InlineData(SSNFormatCulture.Finland, "01022005 12345", "010205A12345")]
        [InlineData(SSNFormatCulture.Finland, "24121885 12345", "241285+12345")]
        public void EachCountryWritesThePersonalNumberInItsOwnForm(SSNFormatCulture culture, string entered, string expected)
        {
            using (OpusSSN ssn = Control(culture))
            {
                ssn.Text = entered;
                Assert.Equal(expected, ssn.GetText());
            }
        }

        // A date that is no calendar date can still be a valid personal number: a D-number (day + 40) or an
        // H-number (month + 40); any other impossible date is refused.
        [Theory]
        [InlineData("12", "24", true)]
        [InlineData("12", "64", true)]
        [InlineData("52", "24", true)]
        [InlineData("13", "24", false)]
        [InlineData("12", "34", false)]
        public void DAndHNumbersPassTheDateCheck(string month, string day, bool valid)
        {
            using (OpusSSN ssn = Control(SSNFormatCulture.Norway))
            {
                ssn.txtSSNCentury.Text = "19";
                ssn.txtSSNYear.Text = "85";
                ssn.txtSSNMonth.Text = month;
                ssn.txtSSNDay.Text = day;
                ssn.txtSSNNo.Text = "12345";
                Assert.Equal(valid, ssn.IsDateValid());
            }
        }
    }
}
