/*
 * Reads application receipts built as XML in memory. Each is opened through the
 * namespace-detecting deserializer or the receipt factory, and the test checks the status, the
 * joined error texts, the original message's type and id, and the sender and receiver id lists.
 */
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// An incoming application receipt (AppRec 1.0) detected by its namespace and read into its
    /// status and error texts, as the claim senders read HELFO's answer.
    /// </summary>
    public class AppRecTests
    {
        /// <summary>
        /// The status goes into Status's V attribute. The errors text is inserted as raw XML
        /// between Status and OriginalMsgId, so callers pass whole Error elements or "". Both
        /// institutions have an Id but no id type element, which the last test relies on.
        /// </summary>
        private static MemoryStream Receipt(string status, string errors)
        {
            return new MemoryStream(Encoding.UTF8.GetBytes(
                "<?xml version=\"1.0\" encoding=\"utf-8\"?>" +
                "<AppRec xmlns=\"http://www.kith.no/xmlstds/apprec/2004-11-21\">" +
                "<MsgType V=\"APPREC\"/><MIGversion>1.0 2004-11-21</MIGversion>" +
                "<GenDate>2024-03-06T08:00:00</GenDate><Id>a1</Id>" +
                "<Sender><Role V=\"REQ\"/><HCP><Inst><Name>HELFO</Name><Id>80624</Id></Inst></HCP></Sender>" +
                "<Receiver><Role V=\"RECEIVER\"/><HCP><Inst><Name>Tannklinikk</Name><Id>1</Id></Inst></HCP></Receiver>" +
                "<Status V=\"" + status + "\"/>" + errors +
                "<OriginalMsgId><MsgType V=\"BEHANDLERKRAV\"/><IssueDate>2024-03-05T10:30:00</IssueDate><Id>m1</Id></OriginalMsgId>" +
                "</AppRec>"));
        }

        [Fact]
        public void Rejected_receipt_gives_its_status_and_every_error_text()
        {
            // The namespace decides which handler the deserializer returns, and the cast expects
            // the receipt interface. Status "2" is expected to map to Avvist.
            var receipt = (IAppRecHandler)MessageSerializer.DeserializeMessageAutoDetect(
                Receipt("2", "<Error V=\"X99\" DN=\"Feil i regning\" S=\"2.16.578.1.12.4.1.1.8221\"/>" +
                             "<Error V=\"T01\" DN=\"Ukjent takst\" S=\"2.16.578.1.12.4.1.1.8221\"/>"), false);

            Assert.Equal(AppRecCommon.Status.Avvist, receipt.GetStatus(out var error));
            // Both DN texts are expected in document order, one per line. Replacing
            // Environment.NewLine makes the comparison hold whatever the platform's line ending
            // is.
            Assert.Equal("Feil i regning\r\nUkjent takst", error.Replace(System.Environment.NewLine, "\r\n"));
            receipt.GetOriginalMsgId(out var msgType, out _, out var id);
            Assert.Equal(("BEHANDLERKRAV", "m1"), (msgType, id));
        }

        [Fact]
        public void Accepted_receipt_carries_no_error()
        {
            // With status "1" and no Error elements, the error text comes back as null, not as an
            // empty string.
            var receipt = AppRecCommon.CreateHandler(Receipt("1", ""), false);

            Assert.Equal(AppRecCommon.Status.Ok, receipt.GetStatus(out var error));
            Assert.Null(error);
        }

        [Fact]
        public void Receipt_whose_institutions_have_no_id_type_gives_no_HER_ids()
        {
            // IsType checks the factory returns the concrete AppRecHandler, whose id-list methods
            // the interface is not relied on for.
            var receipt = Assert.IsType<AppRecHandler>(AppRecCommon.CreateHandler(Receipt("1", ""), false));

            Assert.Empty(receipt.GetReceiverIdList());
            Assert.Empty(receipt.GetSenderIdList());
        }
    }
}
