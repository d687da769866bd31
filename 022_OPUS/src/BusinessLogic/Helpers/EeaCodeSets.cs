/*
 * Holds the fixed code lists for insuring nations and EEA document types, and answers which
 * document types each nation offers. Every lookup goes through GetNation, a linear search for an
 * exact, case-sensitive code match. EeaRules and EeaClaimRules rely on these lists to decide
 * whether a nation and type combination has rules at all.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    public static class EeaCodeSets
    {
        /// <summary>
        /// These codes are compared with ordinal string equality everywhere in this class, so "da1"
        /// does not match DA1.
        /// </summary>
        public const string DA1 = "DA1";
        public const string EHIC = "EHIC";
        public const string HAST = "HAST";
        public const string MEDI = "MEDI";
        public const string PASS = "PASS";
        public const string S1 = "S1";
        public const string S2 = "S2";
        public const string S3 = "S3";
        /// <summary>
        /// NONE is missing from _documentTypes, so IsDocumentType(NONE) returns false even though
        /// Nordic nations offer it.
        /// </summary>
        public const string NONE = "NONE";

        /// <summary>
        /// Returns the backing array itself and not a copy. Because an array has a fixed size,
        /// calling Add or Remove through this IList throws NotSupportedException.
        /// </summary>
        public static IList<InsuringNation> Nations => _nations;

        public static InsuringNation GetNation(string code)
        {
            // Returns null for an unknown or null code. Callers that read members of the result
            // must handle that null.
            return _nations.FirstOrDefault(n => n.Code == code);
        }

        public static bool IsDocumentType(string code)
        {
            // Checks only the general list, not the Nordic one.
            return _documentTypes.Contains(code);
        }

        // The document types offered for a nation - Nordic nations offer Ingen EU-dokument/DA1/S2/S3,
        // Australia MEDI/PASS, Quebec PASS, all other nations DA1/EHIC/HAST/S1/S2/S3.
        public static IList<string> GetDocumentTypes(string nationCode)
        {
            var nation = GetNation(nationCode);
            if (nation == null)
            {
                // An unknown nation offers nothing, so any Contains check on the result fails.
                // EeaRules.GetRules then returns null and Validate reports DocumentTypeNotOffered.
                return new List<string>();
            }

            if (nation.IsNordic)
            {
                // Each call returns a new list, so callers can change it without affecting the
                // static arrays.
                return _nordicDocumentTypes.ToList();
            }

            // AU and CA are matched by code only after the Nordic check, so the order of these
            // branches matters only if a nation were both Nordic and one of these codes.
            if (nation.Code == "AU")
            {
                return _australiaDocumentTypes.ToList();
            }

            if (nation.Code == "CA")
            {
                return _quebecDocumentTypes.ToList();
            }

            // Every other known nation, GB included, gets DA1, EHIC, HAST, S1, S2, S3 in the order
            // of _documentTypes.
            return _documentTypes.Where(t => t != MEDI && t != PASS).ToList();
        }

        // Nordic nations: "Ingen EU-dokument" (NONE) is the preselected option.
        // All other nations: nothing is preselected.
        public static string GetDefaultDocumentType(string nationCode)
        {
            var nation = GetNation(nationCode);
            // An unknown nation gets null, the same as a nation with nothing preselected.
            return nation != null && nation.IsNordic ? NONE : null;
        }

        /// <summary>
        /// The category decides the rule path elsewhere: SeparateAgreement yields an all-hidden
        /// row, and the claim content sends the type even without data.
        /// </summary>
        private static readonly InsuringNation[] _nations =
        {
            new InsuringNation("AT", "Østerrike", InsuringNationCategory.Eea),
            new InsuringNation("AU", "Australia", InsuringNationCategory.SeparateAgreement),
            new InsuringNation("AX", "Åland", InsuringNationCategory.NordicConvention),
            new InsuringNation("BE", "Belgia", InsuringNationCategory.Eea),
            new InsuringNation("BG", "Bulgaria", InsuringNationCategory.Eea),
            new InsuringNation("CA", "Canada (Quebec)", InsuringNationCategory.SeparateAgreement),
            new InsuringNation("CH", "Sveits", InsuringNationCategory.Eea),
            new InsuringNation("CY", "Kypros", InsuringNationCategory.Eea),
            new InsuringNation("CZ", "Tsjekkia", InsuringNationCategory.Eea),
            new InsuringNation("DE", "Tyskland", InsuringNationCategory.Eea),
            new InsuringNation("DK", "Danmark", InsuringNationCategory.NordicConventionAndEea),
            new InsuringNation("EE", "Estland", InsuringNationCategory.Eea),
            new InsuringNation("ES", "Spania", InsuringNationCategory.Eea),
            new InsuringNation("FI", "Finland", InsuringNationCategory.NordicConventionAndEea),
            new InsuringNation("FO", "Færøyene", InsuringNationCategory.NordicConvention),
            new InsuringNation("FR", "Frankrike", InsuringNationCategory.Eea),
            new InsuringNation("GB", "Storbritannia", InsuringNationCategory.SeparateAgreement),
            new InsuringNation("GL", "Grønland", InsuringNationCategory.NordicConvention),
            new InsuringNation("GR", "Hellas", InsuringNationCategory.Eea),
            new InsuringNation("HR", "Kroatia", InsuringNationCategory.Eea),
            new InsuringNation("HU", "Ungarn", InsuringNationCategory.Eea),
            new InsuringNation("IE", "Irland", InsuringNationCategory.Eea),
            new InsuringNation("IS", "Island", InsuringNationCategory.NordicConventionAndEea),
            new InsuringNation("IT", "Italia", InsuringNationCategory.Eea),
            new InsuringNation("LI", "Liechtenstein", InsuringNationCategory.Eea),
            new InsuringNation("LT", "Litauen", InsuringNationCategory.Eea),
            new InsuringNation("LU", "Luxembourg", InsuringNationCategory.Eea),
            new InsuringNation("LV", "Latvia", InsuringNationCategory.Eea),
            new InsuringNation("MT", "Malta", InsuringNationCategory.Eea),
            new InsuringNation("NL", "Nederland", InsuringNationCategory.Eea),
            new InsuringNation("PL", "Polen", InsuringNationCategory.Eea),
            new InsuringNation("PT", "Portugal", InsuringNationCategory.Eea),
            new InsuringNation("RO", "Romania", InsuringNationCategory.Eea),
            new InsuringNation("SE", "Sverige", InsuringNationCategory.NordicConventionAndEea),
            new InsuringNation("SI", "Slovenia", InsuringNationCategory.Eea),
            new InsuringNation("SK", "Slovakia", InsuringNationCategory.Eea),
        };

        /// <summary>
        /// The order of this array fixes the order in which document types are offered to the
        /// general nations.
        /// </summary>
        private static readonly string[] _documentTypes = { DA1, EHIC, HAST, MEDI, PASS, S1, S2, S3 };
        /// <summary>
        /// NONE is listed first, which matches its use as the Nordic default.
        /// </summary>
        private static readonly string[] _nordicDocumentTypes = { NONE, DA1, S2, S3 };
        private static readonly string[] _australiaDocumentTypes = { MEDI, PASS };
        private static readonly string[] _quebecDocumentTypes = { PASS };
    }
}
