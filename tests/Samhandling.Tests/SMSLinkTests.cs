/*
 * Checks that an SMS link message with no namespace becomes an SMSLinkHandler when
 * MessageSerializer is given its type name by hand, and that the handler exposes the message id,
 * the header system id and the single message data's receiver and text.
 */
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// An SMS link message (no namespace, no schema), read by its name through MessageSerializer.
    /// </summary>
    public class SMSLinkTests
    {
        [Fact]
        public void Sms_link_message_is_read_by_name()
        {
            // The envelope holds one messagedata element, which is why envelope.Count is expected
            // to be 1 below.
            var xml = new MemoryStream(Encoding.UTF8.GetBytes(@"<linkmessage id='m1' type='smslink'><header><systemid>OPUS</systemid></header>
                <envelope><messagedata id='d1' type='sms_connector_1'><sender>Klinikken</sender><receiver>4790000000</receiver>
                <message>Husk timen i morgen kl 10</message></messagedata></envelope></linkmessage>"));

            // The document carries no namespace to recognise it by, so the type name "smslink" is
            // passed in; IsType fails the test if any other handler comes back.
            var sms = Assert.IsType<SMSLinkHandler>(MessageSerializer.DeserializeMessage("smslink", xml, true));
            Assert.Equal(("m1", "OPUS", 1), (sms.LinkMessage.id, sms.LinkMessage.header.systemid, sms.LinkMessage.envelope.Count));
            var data = sms.LinkMessage.envelope[0];
            Assert.Equal(("4790000000", "Husk timen i morgen kl 10"), (data.receiver, data.message));
        }
    }
}
