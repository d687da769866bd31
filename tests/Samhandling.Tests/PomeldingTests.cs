/*
 * Builds or hand-writes PO messages and reads them back through
 * MessageSerializer.DeserializeMessage, which chooses the handler by a message-name string. The
 * tests depend on the cursor. Target* calls move into an element, and TargetNext* or GetNext*
 * calls return false when no element remains. TargetPasientlogistikk is called again to return to
 * the root before another part is added or read.
 */
using System;
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// PO messages read through MessageSerializer: a patient-logistics 1.6 message's dispatch, next of kin, diagnosis
    /// and admission notice with its time; an admission report's dispatch and a medical-information message's nursing
    /// assessment (1.5); an admission report in the 1.4 namespace is read by the 1.4 fallback, so the 1.5 root stays empty.
    /// </summary>
    public class PomeldingTests
    {
        [Fact]
        public void Patient_logistics_message_tells_its_dispatch_next_of_kin_diagnosis_and_admission()
        {
            var built = new PasientlogistikkHandler();
            // The dispatch info is added first, and its third argument is left null; the reading
            // side returns it as a null bool.
            built.AddInformasjonOmForsendelsen("N", true, null);
            built.AddParorendeForesatt(null, null, "2015", "Mor");
            // After the next of kin is added, the cursor moves back to the root before the
            // diagnosis block is added.
            built.TargetPasientlogistikk();
            built.AddInfoMedisinskDiagnoseTarget();
            // The code system is given as the short number 7170 and reads back as
            // "2.16.578.1.12.4.1.1.7170", as the assertion further down shows.
            built.AddDiagnosisWithCodeDescription(true, "K21", "Gastroøsofageal refluks", "7170", null);
            built.TargetPasientlogistikk();
            built.AddMeldingInnlagtPasientTarget();
            built.AddTidsfestetHendelse(null, null, "Innlagt", new DateTime(2024, 3, 1, 8, 30, 0), false, null, null);
            MemoryStream xml = built.SerializeMessage(true);

            // The message-name string picks the handler, and "log_innlagt" gives the
            // patient-logistics handler.
            var logistikk = Assert.IsType<PasientlogistikkHandler>(MessageSerializer.DeserializeMessage("log_innlagt", xml, true));
            logistikk.GetPasientlogistikk(out var dod, out var utskrevet, out var utskrivningsklar, out var avmeldt, out var innlagt);
            // Only the admission notice was added, so only the last flag, innlagt, is true.
            Assert.Equal((false, false, false, false, true), (dod, utskrevet, utskrivningsklar, avmeldt, innlagt));
            logistikk.TargetMeldingInnlagtPasient();
            logistikk.GetTidsfestetHendelse(out _, out var hendelse, out var tidspunkt, out _, out _, out _);
            Assert.Equal(("Innlagt", (DateTime?)new DateTime(2024, 3, 1, 8, 30, 0)), (hendelse, tidspunkt));
            logistikk.TargetPasientlogistikk();
            logistikk.TargetInformasjonOmForsendelsen();
            logistikk.GetInformasjonOmForsendelsen(out var status, out var forbehold, out var svar, out var harForesporsel);
            Assert.Equal(("N", (bool?)true, (bool?)null, false), (status, forbehold, svar, harForesporsel));
            // No request was added to the dispatch info, so this returns false, which matches
            // harForesporsel.
            Assert.False(logistikk.GetForesporsel(out _, out _, out _, out _, out _, out _, out _, out _, out _, out _, out _, out _));
            Assert.True(logistikk.TargetNextParorendeForesatt());
            logistikk.GetParorendeForesatt(out _, out _, out var fodselsar, out var merknad);
            Assert.Equal(("2015", "Mor"), (fodselsar, merknad));
            Assert.False(logistikk.TargetNextParorendeForesatt());
            Assert.True(logistikk.TargetNextInfoMedisinskDiagnose());
            Assert.True(logistikk.GetNextMedisinskDiagnose(out var hoved, out var kode, out var kodeverk, out _));
            Assert.Equal(((bool?)true, "K21", "2.16.578.1.12.4.1.1.7170"), (hoved, kode, kodeverk));
            Assert.False(logistikk.GetNextMedisinskDiagnose(out _, out _, out _, out _));
        }

        [Fact]
        public void Admission_report_of_version_1_4_is_read_by_the_fallback()
        {
            var xml = new MemoryStream(Encoding.UTF8.GetBytes(
                "<Innleggelsesrapport xmlns='http://www.kith.no/xmlstds/po/Innleggelsesrapport/2008-02-20'/>"));

            // A root in the 1.4 namespace is still accepted under "innleggelsesrapport" and read
            // into this handler.
            var rapport = Assert.IsType<InnleggelsesrapportHandler>(MessageSerializer.DeserializeMessage("innleggelsesrapport", xml, true));
            // Targeting the root throws because the required element is absent, which shows the
            // content did not land in this handler's structure.
            Assert.Throws<MandatoryTagMissingException>(() => rapport.TargetInnleggelsesrapport());
        }

        [Fact]
        public void Admission_report_of_version_1_5_tells_its_dispatch()
        {
            var built = new InnleggelsesrapportHandler();
            // Only the dispatch info is written: forbehold is left null and reads back as null,
            // and svar reads back as true.
            built.AddInformasjonOmForsendelsen("N", null, true);

            var rapport = Assert.IsType<InnleggelsesrapportHandler>(MessageSerializer.DeserializeMessage("innleggelsesrapport", built.SerializeMessage(true), true));
            rapport.TargetInformasjonOmForsendelsen();
            rapport.GetInformasjonOmForsendelsen(out var status, out var forbehold, out var svar, out _);
            Assert.Equal(("N", (bool?)null, (bool?)true), (status, forbehold, svar));
        }

        [Fact]
        public void Medical_information_of_version_1_5_tells_its_nursing_assessment()
        {
            var built = new MedisinskeOpplysningerHandler();
            built.AddSykepleierdokumentasjonTarget();
            built.AddInfoVurderingerTarget();
            // The assessment content is added three levels down, because each Add*Target call
            // moves the cursor into what it adds. The keyword then goes under that content.
            built.AddInnholdVurderingTarget("Ernæring", null, null, null);
            built.AddStikkord("Vekt");

            var read = Assert.IsType<MedisinskeOpplysningerHandler>(MessageSerializer.DeserializeMessage("medisinske_opplysninger", built.SerializeMessage(true), true));
            Assert.True(read.TargetSykepleierdokumentasjon());
            Assert.True(read.TargetNextInfoVurderinger());
            // The content is targeted before its fields and keywords are read.
            read.TargetInnholdVurdering();
            read.GetInnholdVurdering(out var gjelder, out _, out _, out _);
            Assert.True(read.GetNextStikkord(out var stikkord));
            Assert.Equal(("Ernæring", "Vekt"), (gjelder, stikkord));
        }
    }
}
