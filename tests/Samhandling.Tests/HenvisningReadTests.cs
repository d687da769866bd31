/*
 * Reads a referral written by the 1.1 handler and a hand-written 1.0 referral through the same
 * MessageType.HENVISNING call. It checks that each one gets its own handler class. PatientName
 * reads both the same way, which works for the 1.0 result only because HenvisningHandler can be
 * cast to Henvisning11Handler.
 */
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>Referrals read back through MessageSerializer: 1.1 by its own handler, 1.0 by HenvisningHandler.</summary>
    public class HenvisningReadTests
    {
        private static string PatientName(object handler)
        {
            // The cast throws InvalidCastException for any other handler type, so every handler
            // passed here must be Henvisning11Handler or derive from it.
            var h = (Henvisning11Handler)handler;
            // The service request must be targeted before the patient inside it can be.
            h.TargetServReq();
            h.TargetPatient();
            h.GetPatient(out _, out _, out _, out _, out string name, out _, out _, out _);
            return name;
        }

        [Fact]
        public void Referral_1_1_written_and_1_0_received_read_back_through_MessageSerializer()
        {
            var h = new Henvisning11Handler();
            h.CreateHenvisning("TEST");
            h.AddServReqTarget("N", null, null, null, null, null, "42");
            h.AddPatientTarget(null, null, null, null, "Kari Nordmann", null, "17058012345", null);
            var read11 = MessageSerializer.DeserializeMessage(MessageType.HENVISNING, h.SerializeMessage(), false);
            Assert.IsType<Henvisning11Handler>(read11);
            Assert.Equal("Kari Nordmann", PatientName(read11));

            // the referral 1.0 as the message service's test message has it
            var xml = "<Message xmlns=\"http://www.kith.no/xmlstds/henvisning/2005-07-08\"><Type V=\"H\" DN=\"Henvisning\" />" +
                      "<MsgId>84f99935-eb78-48d1-b996-e12150d74613</MsgId><Status V=\"TEST\" DN=\"Melding til testformål\" />" +
                      "<ServReq><ServType V=\"N\" DN=\"Ny\" /><Id>53ae86a3</Id><Patient><Sex V=\"9\" DN=\"Ikke spesifisert\" />" +
                      "<Name>Nils,  Prøvesen</Name><OffId>01010112345</OffId></Patient></ServReq></Message>";
            var read10 = MessageSerializer.DeserializeMessage(MessageType.HENVISNING, new MemoryStream(Encoding.UTF8.GetBytes(xml)), true);
            Assert.IsType<HenvisningHandler>(read10);
            // The name comes back as written, with its comma and double space kept.
            Assert.Equal("Nils,  Prøvesen", PatientName(read10));
        }
    }
}
