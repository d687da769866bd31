
/*
 * Lists dental chart findings, treatments and periodontal readings, each tagged with a
 * SkaPaOpusValue holding three or four strings: a five-digit numeric string first, a short code,
 * sometimes a sub-code placed before that short code, and a readable label last. Many members
 * share the five-digit string, and many share a short code, so telling members apart needs the
 * strings taken together. None of the members has an explicit value, so each one's integer follows
 * declaration order.
 */
namespace Rallavik.SkaPa
{
    public enum CodeType
    {
        [SkaPaOpusValue("10500", "APL", "APLASI/AGENESI")]
        APLASI,
        [SkaPaOpusValue("20600", "BROSTÖD", "KRONA I BRO")]
        BRIDGESUPPORT,
        /// <summary>
        /// CARIES1, CARIES2, CARIES3 and SECONDARYCARIES all use 10000, and only the sub-code 1, 2,
        /// 3 or 6 separates them. Because integers follow order, CARIES1 is 2 (after APLASI 0 and
        /// BRIDGESUPPORT 1), and inserting a member above it shifts every later value.
        /// </summary>
        [SkaPaOpusValue("10000", "1", "D1", "KARIES1")]
        CARIES1,
        [SkaPaOpusValue("10000", "2", "D2", "KARIES2")]
        CARIES2,
        [SkaPaOpusValue("10000", "3", "D3", "KARIES3")]
        CARIES3,
        [SkaPaOpusValue("11004", "EROS", "EROSION/HÅRDVÄVNAD")]
        EROSION,
        [SkaPaOpusValue("10100", "ERUPT", "ERUPTERAD")]
        ERUPTED,
        [SkaPaOpusValue("21100", "FISSF", "FISSURFÖRSEGLING")]
        FISSURSEAL,
        [SkaPaOpusValue("11002", "FRAKT", "TANDFRAKTUR FINNS")]
        TOOTHFRACTURE,
        [SkaPaOpusValue("20500", "KRONA", "KRONA")]
        CROWN,
        [SkaPaOpusValue("10700", "OVERTAL", "ÖVERTALIG TAND")]
        SUPERNUMERARY,
        [SkaPaOpusValue("20700", "PONTIC", "HÄNGANDE LÄD")]
        PONTIC,
        [SkaPaOpusValue("20100", "REST", "ÖVRIGA RESTAURERINGAR")]
        RESTORATIONS,
        [SkaPaOpusValue("10400", "RET", "RETINERAD")]
        IMPACTED,
        [SkaPaOpusValue("20900", "ROTFYLLD", "ROTFYLLNING")]
        ROOTCANAL,
        [SkaPaOpusValue("10600", "RR", "ROT UTAN KRONA")]
        ROOTWITHNOCROWN,
        [SkaPaOpusValue("10300", "SAKT", "SAKNAD TAND")]
        MISSING,
        [SkaPaOpusValue("10000", "6", "SEK", "SEKUNDÄRKARIES")]
        SECONDARYCARIES,
        [SkaPaOpusValue("20950", "TIMPL", "IMPLANTAT")]
        IMPLANTS,
        /// <summary>
        /// The six extraction members share 28000 and are listed here in a different order from
        /// their sub-codes, which run 0 to 5 with each used once. XTT is on both trauma and
        /// TANNFELLING, so only the sub-code separates those two.
        /// </summary>
        [SkaPaOpusValue("28000", "0", "XTK", "EXTRAHERAD TAND, KARIES")]
        EXTRACTEDTEETHCARIES,
        [SkaPaOpusValue("28000", "2", "XTO", "EXTRAHERAD TAND, ORTODONTI")]
        EXTRACTEDTEETHORTODONTICS,
        [SkaPaOpusValue("28000", "1", "XTP", "EXTRAHERAD TAND, PARODONTIT")]
        EXTRACTEDTEETHPERIODONTOSIS,
        [SkaPaOpusValue("28000", "3", "XTT", "EXTRAHERAD TAND, TRAUME")]
        EXTRACTEDTEETHTRAUMA,
        [SkaPaOpusValue("28000", "5", "XTT", "EXTRAHERAD TAND, TANNFELLING")]
        EXTRACTEDTEETHTOOTHFELLING,
        [SkaPaOpusValue("28000", "4", "XTX", "EXTRAHERAD TAND, ANNAN ORSAK")]
        EXTRACTEDTEETHOTHER,
        [SkaPaOpusValue("20800", "HP", "PROTES")]
        PROSTHESIS,
        /// <summary>
        /// ATTRISJON and ABRASJON share the short code NOTN and differ only in the first string,
        /// 11005 versus 11006.
        /// </summary>
        [SkaPaOpusValue("11005", "NOTN", "ATTRISJON")]
        ATTRISJON,
        [SkaPaOpusValue("11006", "NOTN", "ABRASJON")]
        ABRASJON,
        /// <summary>
        /// From FISSURE through TOOTHCOLORED, each member reuses the short code of an earlier
        /// member (FISSF, HP, KRONA, BROSTÖD, PONTIC, TIMPL, ROTFYLLD, REST) under a new first
        /// string. A search by short code alone therefore matches two members.
        /// </summary>
        [SkaPaOpusValue("25100", "FISSF", "FISSUR")]
        FISSURE,
        [SkaPaOpusValue("26200", "HP", "PROTES HEL")]
        PROSTHESIS_FULL_PARTIAL,
        [SkaPaOpusValue("26300", "KRONA", "KRONA")]
        CORONA,
        [SkaPaOpusValue("26400", "BROSTÖD", "BROSTÖD")]
        BRIDGESUPPORT2,
        [SkaPaOpusValue("26500", "PONTIC", "BROLED")]
        BROLED,
        [SkaPaOpusValue("28200", "TIMPL", "IMPLANTAT")]
        IMPLANT2,
        [SkaPaOpusValue("29400", "ROTFYLLD", "ROTFYLLD")]
        ROTFYLLD,
        [SkaPaOpusValue("29700", "REST", "TANDFÄRGAD")]
        TOOTHCOLORED,
        /// <summary>
        /// Every member from here through SUPPURATION uses 27000, so the sub-code and short code
        /// carry the distinction; pocket depths 1 to 9 mm use P1–P9 and PD01–PD09.
        /// </summary>
        [SkaPaOpusValue("27000", "P1", "PD01", "FICKDJUP 1 MM")]
        PERIODONTAL_POCKET_1_MM,
        [SkaPaOpusValue("27000", "P2", "PD02", "FICKDJUP 2 MM")]
        PERIODONTAL_POCKET_2_MM,
        [SkaPaOpusValue("27000", "P3", "PD03", "FICKDJUP 3 MM")]
        PERIODONTAL_POCKET_3_MM,
        [SkaPaOpusValue("27000", "P4", "PD04", "FICKDJUP 4 MM")]
        PERIODONTAL_POCKET_4_MM,
        [SkaPaOpusValue("27000", "P5", "PD05", "FICKDJUP 5 MM")]
        PERIODONTAL_POCKET_5_MM,
        [SkaPaOpusValue("27000", "P6", "PD06", "FICKDJUP 6 MM")]
        PERIODONTAL_POCKET_6_MM,
        [SkaPaOpusValue("27000", "P7", "PD07", "FICKDJUP 7 MM")]
        PERIODONTAL_POCKET_7_MM,
        [SkaPaOpusValue("27000", "P8", "PD08", "FICKDJUP 8 MM")]
        PERIODONTAL_POCKET_8_MM,
        [SkaPaOpusValue("27000", "P9", "PD09", "FICKDJUP 9 MM")]
        PERIODONTAL_POCKET_9_MM,
        /// <summary>
        /// After P9 the sub-code changes to the letters PA, PB and PC for 10, 11 and 12 mm. It
        /// keeps a two-character width while the short code goes on with PD10–PD12.
        /// </summary>
        [SkaPaOpusValue("27000", "PA", "PD10", "FICKDJUP 10 MM")]
        PERIODONTAL_POCKET_10_MM,
        [SkaPaOpusValue("27000", "PB", "PD11", "FICKDJUP 11 MM")]
        PERIODONTAL_POCKET_11_MM,
        [SkaPaOpusValue("27000", "PC", "PD12", "FICKDJUP 12 MM")]
        PERIODONTAL_POCKET_12_MM,
        /// <summary>
        /// BLEEDING, PLAQUE, GINGIVAL_RETRACTION and SUPPURATION use their own member name as the
        /// sub-code rather than a short token.
        /// </summary>
        [SkaPaOpusValue("27000", "BLEEDING", "BOP", "Blödning")]
        BLEEDING,
        [SkaPaOpusValue("27000", "PLAQUE", "PLACK", "Plack")]
        PLAQUE,
        /// <summary>
        /// MOBILITY takes M0 and MOB, and the graded MOBILITY1 to MOBILITY3 follow with M1–M3 and
        /// MOB1–MOB3.
        /// </summary>
        [SkaPaOpusValue("27000", "M0", "MOB", "MOBILITET, RÖRLIGHET FINNS")]
        MOBILITY,
        [SkaPaOpusValue("27000", "M1", "MOB1", "MOBILITET 1, LITE RÖRLIG")]
        MOBILITY1,
        [SkaPaOpusValue("27000", "M2", "MOB2", "MOBILITET 2, MÅTTLIGT RÖRLIG")]
        MOBILITY2,
        [SkaPaOpusValue("27000", "M3", "MOB3", "MOBILITET 3, MYCKET RÖRLIG")]
        MOBILITY3,
        [SkaPaOpusValue("27000", "GINGIVAL_RETRACTION", "GINGR", "GINGIVAL RETRACTION")]
        GINGIVAL_RETRACTION,
        [SkaPaOpusValue("27000", "F1", "FURK1", "FURKATION, LITEN")]
        FURKATION1,
        [SkaPaOpusValue("27000", "F2", "FURK2", "FURKATION, STOR")]
        FURKATION2,
        [SkaPaOpusValue("27000", "F3", "FURK3", "FURKATION, GENOMGÅENDE")]
        FURKATION3,
        [SkaPaOpusValue("27000", "SUPPURATION", "PUS", "PUS I TANDFICKA")]
        SUPPURATION,
        /// <summary>
        /// From AMALGAMFILLING through PILLAR1, every member shares the short code REST, and labels
        /// such as Amalgamfyllning, Fasad or Pelare repeat under different first strings, so only
        /// the first string picks a single member.
        /// </summary>
        [SkaPaOpusValue("20000", "REST", "Amalgamfyllning")]
        AMALGAMFILLING,
        [SkaPaOpusValue("21200", "REST", "Temporär fyllning")]
        TEMPORARYFILLING,
        [SkaPaOpusValue("20400", "REST", "Guldinlägg")]
        GOLDINSERTION,
        [SkaPaOpusValue("20300", "REST", "Porslinsinlägg")]
        PORCELAININSERTION,
        [SkaPaOpusValue("20200", "REST", "Fasad")]
        FACADE,
        [SkaPaOpusValue("21300", "REST", "Temporär krona")]
        TEMPORARY_CROWN,
        [SkaPaOpusValue("20450", "REST", "Pelare")]
        PILLAR,
        [SkaPaOpusValue("21400", "REST", "Temporär endobehandling")]
        TEMPORARY_ENDOTREATMENT1,
        [SkaPaOpusValue("29600", "REST", "Amalgamfyllning")]
        AMALGAMFILLING1,
        [SkaPaOpusValue("29800", "REST", "Glasjonomer")]
        GLASJONOMER,
        [SkaPaOpusValue("29850", "REST", "Temporär fyllning")]
        TEMPORARYFILLING1,
        [SkaPaOpusValue("26000", "REST", "Guld")]
        GOLD,
        [SkaPaOpusValue("26100", "REST", "Porslin")]
        PORCELAIN,
        [SkaPaOpusValue("24500", "REST", "Fasad")]
        FACADE1,
        [SkaPaOpusValue("26600", "REST", "Temporär krona")]
        TEMPORARY_CROWN1,
        [SkaPaOpusValue("28300", "REST", "Pelare")]
        PILLAR1,
        /// <summary>
        /// SURGERY and ROOTSEPARATION are the only members whose short code is a three-digit
        /// number.
        /// </summary>
        [SkaPaOpusValue("28100", "407", "Kirurgi")]
        SURGERY,
        [SkaPaOpusValue("28150", "541", "Rotseparation")]
        ROOTSEPARATION,
    }
}
