/*
 * Reads a hand-written lab result message through MessageSerializer and checks its patient and its
 * second result item. After the cursor has moved into the patient, it is reset to the service
 * report before the result items are walked.
 */
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// A lab result (svar 2008-12-01) read through MessageSerializer into its report, patient and result items.
    /// </summary>
    public class LabsvarTests
    {
        [Fact]
        public void Lab_result_is_read_into_its_patient_and_result_items()
        {
            const string xml = "<Message xmlns='http://www.kith.no/xmlstds/labsvar/2008-12-01'><MsgId>7</MsgId>"
                + "<ServReport><ServProvId>S-1</ServProvId><Patient><Name>Kari Nordmann</Name><OffId>17058012345</OffId></Patient>"
                + "<ResultItem><Comment>Negativ</Comment><IdResultItem>1</IdResultItem></ResultItem>"
                + "<ResultItem><Comment>Positiv</Comment><IdResultItem>2</IdResultItem></ResultItem></ServReport></Message>";

            var lab = Assert.IsType<LabsvarHandler>(MessageSerializer.DeserializeMessage(MessageType.LABSVAR,
                new MemoryStream(Encoding.UTF8.GetBytes(xml)), true));

            lab.TargetServReport();
            Assert.True(lab.TargetPatient());
            // Only the name and the id number are present in the XML; the other out-values are
            // discarded.
            lab.GetPatient(out _, out _, out _, out _, out var name, out _, out _, out var offId, out _, out _);
            Assert.Equal(("Kari Nordmann", "17058012345"), (name, offId));
            lab.TargetServReport();
            Assert.True(lab.TargetNextResultItem());
            // The first call lands on the item with id 1 and the second on id 2, so the values
            // read belong to the second item.
            Assert.True(lab.TargetNextResultItem());
            lab.GetResultItem(out _, out _, out var comment, out _, out var id, out _, out _, out _, out _, out _, out _, out _, out _, out _, out _, out _);
            Assert.Equal(("Positiv", "2"), (comment, id));
        }
    }
}
