using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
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

        // The number shown for the duplicate and register searches is the one entered: the masked box's own form
        // (date, dash, four digits) is read too, and Sweden and Finland give their own forms, not an empty text.
        [Theory]
        [InlineData(SSNFormatCulture.Norway, "241285-1234", "241285-1234")]
        [InlineData(SSNFormatCulture.Sweden, "24121985 12345", "19851224-12345")]
        [InlineData(SSNFormatCulture.Finland, "24121985 12345", "241285-12345")]
        public void TheSearchedNumberIsTheNumberEntered(SSNFormatCulture culture, string entered, string expected)
        {
            using (OpusSSN ssn = Control(culture))
            {
                ssn.Text = entered;
                Assert.Equal(expected, ssn.GetDisplayedSSN());
            }
        }

        // A read-only control (no tab stops) takes a number set from code.
        [Fact]
        public void ALockedControlShowsTheNumberItIsGiven()
        {
            using (OpusSSN ssn = Control(SSNFormatCulture.Norway))
            {
                ssn.Locked = true;
                ssn.Text = "24121985 12345";
                Assert.Equal("24.12.1985 12345", ssn.GetText());
            }
        }

        private static DataSet Record(DateTime birthDate, string personalNo)
        {
            var t = new DataTable("Customer");
            t.Columns.Add("BirthDate", typeof(DateTime));
            t.Columns.Add("PersonalNo", typeof(string));
            t.Rows.Add(birthDate, personalNo);
            var ds = new DataSet();
            ds.Tables.Add(t);
            ds.AcceptChanges();
            return ds;
        }

        // With automatic century a stored birth date of the 1900s is shown, and so saved again, in its own century.
        [Fact]
        public void AStoredBirthDateKeepsItsCentury()
        {
            DataSet record = Record(new DateTime(1905, 12, 24), "12345");
            using (OpusSSN ssn = Control(SSNFormatCulture.Sweden))
            {
                ssn.AutoCentury = true;
                ssn.DataSource = record;
                ssn.DataMember = "Customer.Customer";
                ssn.Refresh();
                Assert.Equal("19051224-12345", ssn.GetText());
            }
        }

        // An Icelandic number typed into the masked box is written to the record as its birth date and number when
        // the control is left, and does not clear them.
        [Fact]
        public void AnIcelandicNumberIsKeptInTheRecord()
        {
            DataSet record = Record(new DateTime(1985, 2, 1), "1239");
            using (OpusSSN ssn = Control(SSNFormatCulture.Iceland))
            {
                ssn.DataSource = record;
                ssn.DataMember = "Customer.Customer";
                ((MaskedTextBox)typeof(OpusSSN).GetField("mtxtSSN", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(ssn)).Text = "010285-1239";
                typeof(Control).GetMethod("OnLeave", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(ssn, new object[] { EventArgs.Empty });
                DataRow row = record.Tables["Customer"].Rows[0];
                Assert.Equal(new DateTime(1985, 2, 1), row["BirthDate"]);
                Assert.Equal("1239", row["PersonalNo"]);
            }
        }
    }
}
