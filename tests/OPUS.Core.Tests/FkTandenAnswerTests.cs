using System.IO;
using System.Xml.Serialization;
using Xunit;
using V6 = OPUS.DataAccess.Dental.TandenV6;
using V7 = OPUS.DataAccess.Dental.TandenV7;
using V8 = OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.Core.Tests
{
    public class FkTandenAnswerTests
    {
        [Fact]
        public void AGetMessageAnswerReadUnderTheV6SchemaIsCarriedUpToV8WithItsClaimAndFailedReimbursements()
        {
            string answer =
                "<FK.TV.GetMessageResponse xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5566778899\" request-id=\"r-1\">" +
                "<ClaimResponse request-id=\"c-1\"><claim-id>42</claim-id><claim-amount>350</claim-amount>" +
                "<failed-reimbursement><item-id>2</item-id><reimbursement-comment>Saknar underlag</reimbursement-comment></failed-reimbursement>" +
                "</ClaimResponse></FK.TV.GetMessageResponse>";
            var serializer = new XmlSerializer(typeof(V6.GetMessageResponseType),
                new XmlRootAttribute("FK.TV.GetMessageResponse") { Namespace = "http://fk.se/SHS/xsd/tanden" });

            var v6 = (V6.GetMessageResponseType)serializer.Deserialize(new StringReader(answer));
            V8.GetMessageResponseType v8 = (V8.GetMessageResponseType)(V7.GetMessageResponseType)v6;

            Assert.Equal("5566778899", v8.organizationnumber);
            var claim = Assert.IsType<V8.ClaimResponseType>(v8.Item);
            Assert.Equal("42", claim.claimid);
            Assert.Equal("350", claim.claimamount);
            Assert.Equal("c-1", claim.requestid);
            Assert.Equal("2", Assert.Single(claim.failedreimbursement).itemid);
            Assert.Equal("Saknar underlag", claim.failedreimbursement[0].reimbursementcomment);
        }
    }
}
