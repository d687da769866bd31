/*
 * This serializable enum has sixteen reference types numbered 0 to 15 in order. Ingen is 0, so an
 * unset field holds it.
 */
namespace OPUS.Data.Dental
{
    [System.Serializable()]
    public enum eNorwayRefType
    {
        Ingen = 0,
        Tak2 = 1,
        Stonad = 2,
        sMT = 3,
        YrkesSkade = 4,
        Krigspensjon = 5,
        Implantat = 6,
        Orto = 7,
        Bidrag = 8,
        PerioRehab = 9,
        PerioRehabImplantat = 10,
        Tak2Perio = 11,
        Tak2Kirurgi = 12,
        StonadUbet = 13,
        Infeksjonsforebyggende = 14,
        Kreft = 15
    }
}
