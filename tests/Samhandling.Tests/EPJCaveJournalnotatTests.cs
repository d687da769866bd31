/*
 * Reads two EPJ components from hand-written XML. The cave with an allergy note is picked by
 * auto-detection, and the journal notes are picked by naming the message type. Both tests walk the
 * handler's cursor with GetNext* and TargetNext* calls, which return true while an element remains
 * and false once the list is used up. The final false asserts therefore check that nothing extra
 * was read.
 */
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The EPJ cave (epj1) and journal-note (epj2) components, read from small messages through MessageSerializer.
    /// </summary>
    public class EPJCaveJournalnotatTests
    {
        /// <summary>
        /// Wraps the UTF-8 bytes in a stream at position zero, ready for the deserialiser.
        /// </summary>
        private static MemoryStream Xml(string s) => new MemoryStream(Encoding.UTF8.GetBytes(s));

        [Fact]
        public void Cave_with_allergy_note_is_read_by_its_namespace()
        {
            var xml = Xml(@"<Cave xmlns='http://www.kith.no/xmlstds/epj/epj1/2008-02-20' komponentID='c1'><SakshodeCave>
                <StikkordCave>Penicillin</StikkordCave><Allerginotat><Allergi><HensynVedForskrivning>true</HensynVedForskrivning>
                <HensynMatDrikke>false</HensynMatDrikke><Kontaktallergi>false</Kontaktallergi><PollenInnsektstikk>false</PollenInnsektstikk>
                <VirkestoffLegemiddel V='J01CE02' S='2.16.578.1.12.4.1.1.7180' /></Allergi>
                <Journaltekst><Notat>Utslett</Notat></Journaltekst></Allerginotat></SakshodeCave></Cave>");

            // No message type is passed here, so the cave handler is chosen from the root
            // element's namespace alone.
            var cave = Assert.IsType<EPJCaveHandler>(MessageSerializer.DeserializeMessageAutoDetect(xml, true));
            cave.TargetSakshodeCave();
            Assert.True(cave.GetNextStikkordCave(out var stikkord));
            Assert.Equal("Penicillin", stikkord);
            // Only one keyword was written, so the second call returns false.
            Assert.False(cave.GetNextStikkordCave(out _));
            Assert.True(cave.TargetNextAllerginotat());
            cave.GetAllergi(out var vedForskrivning, out _, out _, out _, out _, out var virkestoff, out _, out var annet, out _, out _);
            // Only fields present in the XML are set: the medicine code comes from the V
            // attribute, and the out-value with no matching element in the XML stays null.
            Assert.Equal((true, "J01CE02", (string)null), (vedForskrivning, virkestoff, annet));
            Assert.True(cave.GetNextJournaltekst(out _, out _, out var notat, out _));
            Assert.Equal("Utslett", notat);
            Assert.False(cave.TargetNextAllerginotat());
        }

        [Fact]
        public void Journal_notes_are_read_by_their_type()
        {
            var xml = Xml(@"<Notater xmlns='http://www.kith.no/xmlstds/epj/epj2/2008-02-20'><GenereltJournalnotat>
                <Journaltekst><Overskriftskode V='1' S='2.16.578.1.12.4.1.1.7321' /><Notat>Kontroll</Notat></Journaltekst>
                <Journaltekst><Notat>Ny time</Notat></Journaltekst></GenereltJournalnotat></Notater>");

            // Here the handler is chosen by the message type passed in, not by auto-detection.
            var notater = Assert.IsType<EPJJournalnotatHandler>(MessageSerializer.DeserializeMessage(MessageType.EPJJOURNALNOTAT, xml, true));
            Assert.True(notater.TargetNextGenereltJournalnotat());
            Assert.True(notater.GetNextJournaltekst(out var kode, out var kodeverk, out var notat, out _));
            Assert.Equal(("1", "2.16.578.1.12.4.1.1.7321", "Kontroll"), (kode, kodeverk, notat));
            Assert.True(notater.GetNextJournaltekst(out kode, out _, out notat, out _));
            // The second text has no heading code, so the code comes back null; the out parameter
            // is always overwritten and never keeps the first text's value.
            Assert.Equal(((string)null, "Ny time"), (kode, notat));
            Assert.False(notater.GetNextJournaltekst(out _, out _, out _, out _));
        }
    }
}
