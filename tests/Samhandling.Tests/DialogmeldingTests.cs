/*
 * Builds a dialogue message that holds a note and a request, serialises it, and checks that
 * reading the stream back restores both parts. Writing and reading both move a cursor. Each
 * Add*Target call places its element in turn. After CreateHandler, a TargetNext* call must move to
 * an element before its Get* call can read it.
 */
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The dialogue message (2006-10-11) as OPUS's KITHXmlHelper builds it: a note with a request
    /// inside it, serialised with schema check and read back through CreateHandler.
    /// </summary>
    public class DialogmeldingTests
    {
        [Fact]
        public void Note_with_request_is_serialised_and_read_back()
        {
            var dialog = new DialogmeldingHandler();
            dialog.CreateDialogmelding();
            dialog.AddNotatTarget(null, "8117", null, "Pasienten har smerter i 16", "Haster");
            dialog.AddForesporselTarget(null, "9065", "Kan dere sende journal?");

            MemoryStream xml = dialog.SerializeMessage();
            // The namespace is read from the serialised stream, and CreateHandler then reads the
            // same stream again.
            Assert.Equal("http://www.kith.no/xmlstds/dialog/2006-10-11", MessageHandler.GetMessageNamespace(xml));

            var read = Assert.IsType<DialogmeldingHandler>(DialogmeldingHandler.CreateHandler(xml, true));
            Assert.True(read.TargetNextNotat());
            read.GetNotat(out _, out _, out _, out var tekst, out var merknad, out _, out var dato);
            // No date was given when the note was added, so the date out-value reads back as null.
            Assert.Equal(("Pasienten har smerter i 16", "Haster", null), (tekst, merknad, dato));

            Assert.True(read.TargetNextForesporsel());
            read.GetForesporsel(out _, out _, out var sporsmal, out _, out _, out _, out var fra, out _, out _, out _);
            Assert.Equal(("Kan dere sende journal?", null), (sporsmal, fra));
        }
    }
}
