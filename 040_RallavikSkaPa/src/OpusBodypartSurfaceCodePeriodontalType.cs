
/*
 * Six periodontal sites and two sides, each with a letter code, a digit string and a label. Distal
 * carries 34 and Medial 12, joining the digits of the sites they span.
 */
namespace Rallavik.SkaPa
{
    public enum OpusBodypartSurfaceCodePeriodontalType
    {
        [SkaPaOpusValue("DB", "3", "DistalBuccal")]
        DistalBuccal,
        [SkaPaOpusValue("B", "5", "Buccal")]
        Buccal,
        [SkaPaOpusValue("MB", "1", "MedialBuccal")]
        MedialBuccal,
        [SkaPaOpusValue("DP", "4", "DistalPalatinal")]
        DistalPalatinal,
        [SkaPaOpusValue("P", "6", "Palatinal")]
        Palatinal,
        [SkaPaOpusValue("MP", "2", "MedialPalatinal")]
        MedialPalatinal,
        [SkaPaOpusValue("D", "34", "Distal")]
        Distal,
        [SkaPaOpusValue("M", "12", "Medial")]
        Medial
    }
}
