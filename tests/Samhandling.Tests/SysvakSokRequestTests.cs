/*
 * Builds a Sysvak search request with SysvakSokRequestHandler's Add methods and serialises it to a
 * stream. It then reads the stream back into a new handler through MessageSerializer and compares
 * each criterion with the one added.
 */
using System;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The Sysvak search request: built, serialised and read back through MessageSerializer; a middle name takes only
    /// the narrower operator set.
    /// </summary>
    public class SysvakSokRequestTests
    {
        [Fact]
        public void Search_request_is_serialised_and_read_back()
        {
            var sok = new SysvakSokRequestHandler();
            sok.AddIdent("01011900123", "LOK", "8116");
            sok.AddEtternavn("Inneholder", "Nord");
            sok.AddMellomnavn("StarterMed", "O");
            // The day is null, so only year and month are set. GetFodtFraOgMed still returns true
            // and gives the day back as null, while the unset to-date makes GetFodtTilOgMed return
            // false.
            sok.AddFodtFraOgMed(2019, 5, null);
            // The middle-name field accepts only the narrower operator set, so Inneholder throws.
            // StarterMed is still read back afterwards, so the rejected call leaves the earlier
            // value in place.
            Assert.Throws<ArgumentException>(() => sok.AddMellomnavn("Inneholder", "O"));
            MemoryStream xml = sok.SerializeMessage(true);

            var read = Assert.IsType<SysvakSokRequestHandler>(MessageSerializer.DeserializeMessage("sokrequest", xml, true));
            read.GetIdent(out var id, out var type, out _);
            read.GetEtternavn(out var op, out var etternavn);
            read.GetMellomnavn(out var op2, out _);
            Assert.True(read.GetFodtFraOgMed(out var year, out var month, out var day));
            Assert.Equal(("01011900123", "LOK", "Inneholder", "Nord", "StarterMed", 2019, (int?)5, (int?)null),
                (id, type, op, etternavn, op2, year, month, day));
            Assert.False(read.GetFodtTilOgMed(out _, out _, out _));
        }
    }
}
