/*
 * Checks how EPJMsgHeadHandler wraps components in a MsgHead, and how MsgHeadHandler builds an
 * organisation sender. The first test re-reads the serialised MsgHead, takes the extract from
 * payload index 0 and finds the node by the id that AddTopLevelDocument returned. The second walks
 * the same nodes through the handler's own cursor. The third inspects the raw XML with LINQ to
 * XML.
 */
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The EPJ extract: a MsgHead whose first payload is the extract's node tree and whose next payload is the
    /// component the node stands for; the extract is read back through MessageSerializer.
    /// </summary>
    public class EPJMsgHeadTests
    {
        [Fact]
        public void Extract_is_sent_first_in_the_MsgHead_with_a_node_for_each_component()
        {
            var tilleggsinfo = new EPJTilleggsinfoHandler();
            var msg = new EPJMsgHeadHandler();
            string id = msg.AddTopLevelDocument(tilleggsinfo);

            // A second handler parses the serialised stream, so the checks see the payload order
            // as written rather than the builder's in-memory state.
            var sent = new MsgHeadHandler(msg.SerializeMessage(false), false);

            // One extract payload plus one payload for the single component added gives 2.
            Assert.Equal(2, sent.PayloadCount);
            sent.GetPayloadAtIndex(0, out MemoryStream payload);
            var extract = Assert.IsType<EPJEkstraktHandler>(MessageSerializer.DeserializeMessageAutoDetect(payload, true));
            var node = extract.Find(id);
            Assert.Equal((tilleggsinfo.KomponentId, "2.16.578.1.12.4.1.6.14.50302.0"), (node.__komponentID, node.__komponenttype));
            // Only one document was added, so the extract's root holds exactly one node, the same
            // one found by id.
            Assert.Same(node, Assert.Single(extract.Node.__NodeCollection));
        }

        [Fact]
        public void Documents_of_the_extract_are_walked_with_their_child_counts()
        {
            var msg = new EPJMsgHeadHandler();
            string id = msg.AddTopLevelDocument(new EPJTilleggsinfoHandler());

            msg.TargetTopLevelDocumentNode();
            // The added component has no child nodes, so the count is 0, and there is no second
            // top-level document to return.
            Assert.True(msg.GetNextDocumentNode(out _, out _, out _, out var komponentId, out var children));
            Assert.Equal((id, 0), (komponentId, children));
            Assert.False(msg.GetNextDocumentNode(out _, out _, out _, out _, out _));
        }

        [Fact]
        public void Organisation_keeps_each_ident_added_to_it()
        {
            // As cls_HELFO and KITHXmlHelper build the sender: the organisation number, then another ident.
            var msg = new MsgHeadHandler();
            msg.AddMsgInfoTarget("HENVISNING", null, null, null, null, null);
            msg.TargetSender();
            msg.AddOrganisationTarget("Clinic");
            msg.AddOrgIdent("974600951", "ENH");
            msg.AddOrgIdent("81000", "HER");

            // Takes the first element named Organisation, matched by local name so that its
            // namespace does not matter.
            var organisation = XDocument.Load(msg.SerializeMessage(false)).Descendants().First(e => e.Name.LocalName == "Organisation");
            // The value is the first child of each Ident; both idents appear, in the order they
            // were added.
            Assert.Equal(new[] { "974600951", "81000" }, organisation.Elements().Where(e => e.Name.LocalName == "Ident").Select(e => e.Elements().First().Value));
        }
    }
}
