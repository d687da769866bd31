using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// A PO message (patient logistics 1.6) read through MessageSerializer: the notice it carries.
    /// </summary>
    public class PomeldingTests
    {
        [Fact]
        public void Patient_logistics_message_tells_which_notice_it_carries()
        {
            var xml = new MemoryStream(Encoding.UTF8.GetBytes(
                "<Pasientlogistikk xmlns='http://www.kith.no/xmlstds/po/Pasientlogistikk/2012-04-01'><MeldingInnlagtPasient/></Pasientlogistikk>"));

            var logistikk = Assert.IsType<PasientlogistikkHandler>(MessageSerializer.DeserializeMessage("log_innlagt", xml, true));
            logistikk.GetPasientlogistikk(out var dod, out var utskrevet, out var utskrivningsklar, out var avmeldt, out var innlagt);
            Assert.Equal((false, false, false, false, true), (dod, utskrevet, utskrivningsklar, avmeldt, innlagt));
        }
    }
}
