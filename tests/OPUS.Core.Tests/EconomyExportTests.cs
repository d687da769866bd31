using System;
using OPUS.BusinessLogic.Entities;
using OPUS.General;
using Xunit;

namespace OPUS.Core.Tests
{
    // The accounting export's file lines: AgressoController.PerformExport writes one Agresso GL07 line an account
    // (its folder setting is read from the database first, so the whole export ends at the connection here).
    public class EconomyExportTests
    {
        [Fact]
        public void Gl07LineHoldsTheAccountsFieldsAtTheirPlaces()
        {
            // A fee line as PerformExport builds it: account, business unit, the export's own number, amount in öre.
            string line = new AgressoExport(3010, 7, "FK", -1234.56, 17, new DateTime(2024, 3, 5), "4711", "A9").ToAgreessoGL07();

            Assert.Equal("OP240305A9".PadRight(25) + "OP".PadRight(25) + "OP".PadRight(25) + "GL" + "OV".PadRight(25)
                + "3010".PadRight(25) + "4711".PadRight(25), line.Substring(0, 152));
            Assert.Equal("0007".PadRight(25) + "FK".PadRight(25), line.Substring(177, 50));
            Assert.Equal("-123456".PadRight(20) + "-123456".PadRight(20), line.Substring(379, 40));
            Assert.Equal("A9", line.Substring(490, 255).TrimEnd());
            Assert.Equal("20240305" + "20240305", line.Substring(745, 16));
            Assert.Equal("202403", line.Substring(776, 6));
            // Without an export number the export's ID stands in; one longer than the batch id holds is refused.
            Assert.StartsWith("OP24030517 ", new AgressoExport(3010, 7, "", 1, 17, new DateTime(2024, 3, 5)).ToAgreessoGL07());
            Assert.Throws<OpusException>(() => new AgressoExport(3010, 7, "", 1, 17, new DateTime(2024, 3, 5), "", new string('9', 18)));
        }
    }
}
