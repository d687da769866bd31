
/*
 * Tooth surfaces with explicit power-of-two values from 1 to 8192, repeated as decimal text in the
 * first string, plus one letter from B, D, O, M or L. Because each value is a single bit, surfaces
 * OR into one integer: Distal | Mesial gives 4 + 32 = 36.
 */
namespace Rallavik.SkaPa
{
    public enum OpusBodypartSurfaceCodeType
    {
        [SkaPaOpusValue("1", "B", "DistalBuccal")]
        DistalBuccal = 1,
        [SkaPaOpusValue("2", "B", "MesialBuccal")]
        MesialBuccal = 2,
        [SkaPaOpusValue("4", "D", "Distal")]
        Distal = 4,
        /// <summary>
        /// Occlusal1 and Occlusal2 both map to O, and several members share B or L, so converting
        /// to the letter loses which member it was.
        /// </summary>
        [SkaPaOpusValue("8", "O", "Occlusal1")]
        Occlusal1 = 8,
        [SkaPaOpusValue("16", "O", "Occlusal2")]
        Occlusal2 = 16,
        [SkaPaOpusValue("32", "M", "Mesial")]
        Mesial = 32,
        [SkaPaOpusValue("64", "L", "DistalPalatinal")]
        DistalPalatinal = 64,
        [SkaPaOpusValue("128", "L", "MesialPalatinal")]
        MesialPalatinal = 128,
        [SkaPaOpusValue("256", "L", "DistalLingual")]
        DistalLingual = 256,
        [SkaPaOpusValue("512", "L", "MesialLingual")]
        MesialLingual = 512,
        [SkaPaOpusValue("1024", "L", "TriangleLingualTop")]
        TriangleLingualTop = 1024,
        [SkaPaOpusValue("2048", "L", "TriangleLingualBottom")]
        TriangleLingualBottom = 2048,
        [SkaPaOpusValue("4096", "B", "TriangleBuccalLeft")]
        TriangleBuccalLeft = 4096,
        [SkaPaOpusValue("8192", "B", "TriangleBuccalRight")]
        TriangleBuccalRight = 8192
    }
}
