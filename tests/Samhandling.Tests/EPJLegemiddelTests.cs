/*
 * Builds one medication entry with a prescription and a self-administered dose, serialises it, and
 * reads it back with the handler chosen from the serialised namespace. Each Add*Target call moves
 * the cursor to the new element. That is why the dispensed count lands under the
 * self-administration entry just made. Reading walks the same path with TargetNext* and Get*
 * calls.
 */
using System;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The EPJ medication component (epj3, 2008-02-20): a medicine with its prescription and a dose given at the
    /// transfer, serialised and read back through MessageSerializer's auto-detection.
    /// </summary>
    public class EPJLegemiddelTests
    {
        [Fact]
        public void Medicine_with_prescription_and_given_dose_is_serialised_and_read_back()
        {
            var start = new DateTime(2024, 3, 1, 8, 0, 0);
            var epj = new EPJLegemiddelHandler();
            // The returned component id is kept so that the metadata read back can be matched to
            // it.
            string id = epj.AddLegemiddelinfoTarget();
            epj.AddForskrivningsinfo(null, "1 tablett morgen", "123456", "Paracet", "Paracetamol", "N02BE01", "Paracetamol",
                null, "500", "mg", null, start, null, true);
            epj.AddLegemidlerAdministrertVedOverforingTarget();
            epj.AddEgenadministreringTarget("1", "stk", start, null);
            epj.AddNextUtlevertLegemiddel("10");

            MemoryStream xml = epj.SerializeMessage(true);

            var read = Assert.IsType<EPJLegemiddelHandler>(MessageSerializer.DeserializeMessageAutoDetect(xml, true));
            Assert.True(read.TargetNextLegemiddelinfo());
            Assert.True(read.GetForskrivningsinfo(out _, out var dosering, out var nr, out _, out _, out var atc, out _,
                out var styrke, out var enhet, out _, out var fra, out var til, out var ikkeSammen));
            // The start date reads back as a nullable with a value, so .Value lets it compare as a
            // plain DateTime; the unset end date stays null.
            Assert.Equal(("1 tablett morgen", "123456", "N02BE01", "500", "mg", start, (DateTime?)null, true),
                (dosering, nr, atc, styrke, enhet, fra.Value, til, ikkeSammen));
            read.GetMetaInfo(out _, out _, out var kategori, out var komponentId, out _);
            Assert.Equal((id, "Legemidler"), (komponentId, kategori.ToString()));

            Assert.True(read.TargetLegemidlerAdministrertVedOverforing());
            // Only self-administration was added, so the other administration list is empty and
            // this returns false.
            Assert.False(read.TargetNextAdmAvHelsepersonell());
            Assert.True(read.TargetNextEgenadministrering());
            Assert.True(read.GetNextUtlevertLegemiddel(out var doser));
            Assert.Equal("10", doser);
            Assert.False(read.GetNextUtlevertLegemiddel(out _));
            Assert.False(read.TargetNextLegemiddelinfo());
        }
    }
}
