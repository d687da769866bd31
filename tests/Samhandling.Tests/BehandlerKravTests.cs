/*
 * Builds a full claim message through a cursor-style API, where each Add call places elements at
 * the current position and StepOut returns to the parent. The claim is then serialised and read
 * back through the matching Target and Get calls. Further tests check that an out-of-order
 * document fails the schema when read and that adding a fee before any bill is targeted reports
 * the missing tag. A theory checks the national identity number's control digits.
 */
using System;
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The KITH claim message (BehandlerKrav) as the HELFO claim writers build it: serialised with
    /// schema check, then read back from the XML.
    /// </summary>
    public class BehandlerKravTests
    {
        /// <summary>
        /// An eleven-digit number that passes the control-digit check; the theory's failing cases
        /// change its last digit or drop it.
        /// </summary>
        private const string Fnr = "15039010043";

        /// <summary>
        /// The order of calls follows the nesting: bill, then patient, then a step out, then
        /// treatment with diagnosis, tooth, fees and bill sum, then two steps out to the root for
        /// Krav. Krav has to come after the bill; the out-of-order test shows the schema refuses
        /// the reverse. The sum 691.0 is 450.0 × 1 + 120.5 × 2.
        /// </summary>
        private static BehandlerKravHandler BuildClaim()
        {
            var claim = new BehandlerKravHandler();
            claim.CreateBehandlerKrav("TANN", "12345678903");
            claim.AddEnkeltregningTarget("6f1c1d4e-0d3c-4c5e-9a55-3b1d9a3e2a01", false, "1001", new DateTime(2024, 3, 5, 10, 30, 0), null);
            claim.AddBetaltEgenandel(false, true);
            // The short code-system value "8116" is expected to read back as a full dotted
            // identifier.
            claim.AddPatientTarget("Nordmann", null, "Kari", "2", "NO", Fnr, "FNR", "8116", new DateTime(1990, 3, 15), "1", null);
            // Leaving the patient makes the treatment a sibling of it inside the bill, not a
            // child.
            claim.StepOut();
            claim.AddBehandlingTarget("1", null, "14", null, null, null, null, null, null, null, null, null, null, null, null, null);
            claim.AddDiagnose("K02", "7110");
            claim.AddTann("16", "Tann 16");
            claim.AddTakst(450.0, "NOK", "501", 1);
            claim.AddTakst(120.5, "NOK", "302", 2);
            claim.AddEnkeltregningSumKrav(0, "NOK", 691.0, "NOK");
            // These two steps leave the treatment and then the bill.
            claim.StepOut();
            claim.StepOut();
            claim.AddKrav(1, 691.0, "NOK");
            return claim;
        }

        [Fact]
        public void Claim_is_serialised_checked_against_its_schema_and_read_back()
        {
            MemoryStream xml = BuildClaim().SerializeMessage();

            Assert.Equal("http://www.kith.no/xmlstds/bkm/2006-12-20", MessageHandler.GetMessageNamespace(xml));

            // The same true flag makes the out-of-order document below throw
            // SchemaValidationFailedException while being read.
            var read = new BehandlerKravHandler(xml, true);
            read.GetBehandlerKrav(out var praksistype, out var konto);
            read.GetKrav(out var antall, out var sum, out var unit);
            Assert.Equal(("TANN", "12345678903", 1, 691.0, "NOK"), (praksistype, konto, antall, sum, unit));

            // The first call moves to the only bill. With one bill, a later call finds none, which
            // the final assertion relies on.
            Assert.True(read.TargetNextEnkeltregning());
            read.GetEnkeltregning(out _, out var kreditering, out var regningNr, out var datoTid, out _);
            Assert.Equal((false, "1001", new DateTime(2024, 3, 5, 10, 30, 0)), (kreditering.Value, regningNr, datoTid.Value));

            Assert.True(read.TargetPatient());
            read.GetPatient(out var family, out _, out var given, out _, out _, out var ident, out var identType, out var kodeverk, out var born, out _, out _);
            Assert.Equal(("Nordmann", "Kari", Fnr, "FNR", "2.16.578.1.12.4.1.1.8116", new DateTime(1990, 3, 15)), (family, given, ident, identType, kodeverk, born.Value));
            Assert.True(Validator.IsFodselsnummer(ident));
            // Stepping out of the patient puts the cursor back in the bill, so TargetBehandling
            // can find the treatment.
            read.StepOut();

            Assert.True(read.TargetBehandling());
            // Fees come back in the order they were added, and the next call after the last one
            // returns false.
            Assert.True(read.GetNextTakst(out var verdi, out _, out var kode, out var antallTakst));
            Assert.Equal((450.0, "501", 1), (verdi, kode, antallTakst));
            Assert.True(read.GetNextTakst(out verdi, out _, out kode, out antallTakst));
            Assert.Equal((120.5, "302", 2), (verdi, kode, antallTakst));
            Assert.False(read.GetNextTakst(out _, out _, out _, out _));
            Assert.True(read.GetNextDiagnose(out var diagnose, out _));
            Assert.Equal("K02", diagnose);
            Assert.False(read.TargetNextEnkeltregning() && read.TargetNextEnkeltregning());
        }

        [Fact]
        public void Claim_that_breaks_the_schema_is_refused_on_reading()
        {
            // Krav before Enkeltregning: the elements are out of the schema's order.
            const string xml = "<BehandlerKrav xmlns=\"http://www.kith.no/xmlstds/bkm/2006-12-20\"><Praksistype>TANN</Praksistype>" +
                               "<Krav><AntallRegninger>1</AntallRegninger></Krav><Enkeltregning><RegningNr>1</RegningNr></Enkeltregning></BehandlerKrav>";
            // Krav comes before Enkeltregning here, against the schema's order.
            var stream = new MemoryStream(Encoding.UTF8.GetBytes(xml));

            Assert.Throws<SchemaValidationFailedException>(() => new BehandlerKravHandler(stream, true));
        }

        [Fact]
        public void Reading_a_bill_part_before_targeting_a_bill_reports_the_missing_tag()
        {
            // Only the root is created, so there is no bill or treatment for a fee to go into.
            var claim = new BehandlerKravHandler();
            claim.CreateBehandlerKrav("TANN", "1");

            Assert.Throws<MandatoryTagMissingException>(() => claim.AddTakst(1, "NOK", "501", 1));
        }

        [Theory]
        [InlineData(Fnr, true)]
        [InlineData("15039010044", false)]
        [InlineData("1503901004", false)]
        public void Fodselsnummer_control_digits_are_checked(string number, bool valid)
        {
            // Changing the last digit breaks the control digit, and a ten-digit number fails as
            // well.
            Assert.Equal(valid, Validator.IsFodselsnummer(number));
        }
    }
}
