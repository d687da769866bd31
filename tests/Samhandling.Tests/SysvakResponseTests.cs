/*
 * Builds two small Sysvak responses as UTF-8 streams and reads them through MessageSerializer. The
 * search response goes through DeserializeMessageAutoDetect, and the code-list response is read
 * with its type name given. Both handlers are walked with stepping getters.
 * GetNextValideringsmelding, TargetNextPerson and GetNextKode return true while an item remains
 * and false after the last one. The test calls TargetNextPerson before GetPerson reads that
 * person.
 */
using System;
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The Sysvak registry's answers (search and code-list responses), read from small messages through MessageSerializer.
    /// </summary>
    public class SysvakResponseTests
    {
        /// <summary>
        /// Namespace of the shared Sysvak types. The search response binds it to the s prefix, so
        /// the result flags and person fields sit in it, while the root and wrapper elements stay
        /// in the response's own namespace.
        /// </summary>
        private const string Sysvak = "http://www.kith.no/xmlstds/sysvak";

        private static MemoryStream Xml(string s) => new MemoryStream(Encoding.UTF8.GetBytes(s));

        [Fact]
        public void Search_response_gives_its_validation_result_and_the_persons_found()
        {
            // The result has no info flag element, and the test expects that to read back as
            // false. The person carries no identifier, which reads back as null.
            var xml = Xml($@"<SokResponse xmlns='http://www.kith.no/xmlstds/sysvak/sokresponse/2008-01-01' xmlns:s='{Sysvak}'>
                <Behandlingsresultat><s:HarValideringsFeil>false</s:HarValideringsFeil><s:HarValideringsAdvarsel>true</s:HarValideringsAdvarsel>
                <s:Valideringsmelding><s:ValideringsmeldingType>Advarsel</s:ValideringsmeldingType><s:Felt>Etternavn</s:Felt></s:Valideringsmelding>
                </Behandlingsresultat><Person><s:Fodselsdato>2019-05-01</s:Fodselsdato><s:Fornavn>Kari</s:Fornavn><s:Etternavn>Nordmann</s:Etternavn></Person>
                </SokResponse>");

            var sok = Assert.IsType<SysvakSokResponseHandler>(MessageSerializer.DeserializeMessageAutoDetect(xml, true));
            sok.GetBehandlingsresultat(out var feil, out var advarsel, out var info);
            Assert.Equal((false, true, false), (feil, advarsel, info));
            Assert.True(sok.GetNextValideringsmelding(out _, out var type, out var felt));
            Assert.Equal((ValideringsmeldingType.Advarsel, "Etternavn"), (type.Value, felt));
            // Only one Valideringsmelding is present, so the second call returns false.
            Assert.False(sok.GetNextValideringsmelding(out _, out _, out _));

            Assert.True(sok.TargetNextPerson());
            sok.GetPerson(out var id, out _, out var fodt, out _, out var fornavn, out _, out var etternavn);
            Assert.Equal(((string)null, new DateTime(2019, 5, 1), "Kari", "Nordmann"), (id, fodt.Value, fornavn, etternavn));
            Assert.False(sok.TargetNextPerson());
        }

        [Fact]
        public void Code_list_response_gives_its_codes()
        {
            // The second Kode has no DN attribute, so only its V value is checked.
            var xml = Xml(@"<KodeverkResponse xmlns='http://www.kith.no/xmlstds/sysvak/kodeverkresponse/2008-01-01'>
                <Kodeverk>2.16.578.1.12.4.1.1.9501</Kodeverk><Kode V='MMR' DN='Meslinger, kusma, røde hunder' /><Kode V='POL' /></KodeverkResponse>");

            var kodeverk = Assert.IsType<SysvakKodeverkResponseHandler>(MessageSerializer.DeserializeMessage("kodeverkresponse", xml, true));
            kodeverk.GetKodeverk(out var oid);
            Assert.Equal("2.16.578.1.12.4.1.1.9501", oid);
            Assert.True(kodeverk.GetNextKode(out var kode, out var dn));
            Assert.Equal(("MMR", "Meslinger, kusma, røde hunder"), (kode, dn));
            Assert.True(kodeverk.GetNextKode(out kode, out _));
            Assert.Equal("POL", kode);
            Assert.False(kodeverk.GetNextKode(out _, out _));
        }
    }
}
