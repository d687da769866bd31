/*
 * Chooses the EEA document a claim refers to, decides whether the claim is blocked, and builds the
 * EEA values the claim sends. SelectDocument and GetBlockReason both use EeaRules.IsValidOn
 * against the treatment date, so a document is judged on that date and not on today.
 * GetBlockReason checks the coverage lock first, then ambiguity through SelectDocument, and only
 * then asks EeaRules.GetCoverageLock. GetContent drops every field that the document's rule row
 * does not show and turns blank strings into null.
 */
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    // Which EEA document a claim belongs to, what blocks the claim, and what it sends.
    public static class EeaClaimRules
    {
        // The current valid document, otherwise the only valid one; several valid documents
        // without a current one are ambiguous.
        public static EeaClaimSelection SelectDocument(EeaIdStatus idStatus, IList<EeaDocument> openDocuments, System.DateTime treatmentDate)
        {
            // Starts with Document null and IsAmbiguous false, which is the result for every exit
            // that sets nothing.
            var selection = new EeaClaimSelection();
            // Patients with an identity number get no document selection at all, even when they
            // have valid documents.
            if (idStatus != EeaIdStatus.BirthDateAndNameOnly)
            {
                return selection;
            }

            // Closed documents are filtered out here as well, so a caller may pass documents in
            // any state.
            var valid = openDocuments.Where(d => d.State != EeaDocumentState.Closed &&
                EeaRules.IsValidOn(d, idStatus, treatmentDate)).ToList();
            // A Current document wins only if it is also valid. If the Current document is
            // incomplete and exactly one other document is valid, that other document is chosen.
            var current = valid.FirstOrDefault(d => d.State == EeaDocumentState.Current);
            if (current != null)
            {
                selection.Document = current;
            }
            else if (valid.Count == 1)
            {
                selection.Document = valid[0];
            }
            else
            {
                // With no valid document, the count is 0, so IsAmbiguous stays false and Document
                // stays null.
                selection.IsAmbiguous = valid.Count > 1;
            }

            return selection;
        }

        // Why the claim is blocked, or null: ambiguity is reported before the coverage lock.
        public static EeaClaimBlockReason GetBlockReason(EeaIdStatus idStatus, IList<EeaDocument> openDocuments, System.DateTime treatmentDate, System.DateTime today)
        {
            // While the lock is inactive, even an ambiguous choice does not block the claim.
            if (!EeaRules.IsCoverageLockActive(idStatus, today))
            {
                return null;
            }

            // This must come before GetCoverageLock. Ambiguity means at least two documents are
            // valid, and in that case GetCoverageLock returns null, so the block would otherwise
            // be lost.
            if (SelectDocument(idStatus, openDocuments, treatmentDate).IsAmbiguous)
            {
                return new EeaClaimBlockReason { IsAmbiguous = true };
            }

            var coverageLock = EeaRules.GetCoverageLock(idStatus, openDocuments, treatmentDate, today);
            return coverageLock == null ? null : new EeaClaimBlockReason { CoverageLock = coverageLock };
        }

        public static EeaClaimContent GetContent(EeaDocument document, EeaIdStatus idStatus)
        {
            // The rules are null when the nation is unknown or does not offer this type. Every
            // field then counts as not shown and only Nationality is filled.
            var rules = EeaRules.GetRules(document.DocumentTypeCode, document.NationCode, idStatus);
            System.Func<EeaField, bool> shown = f => rules != null && EeaRules.IsShown(rules[(int)f]);

            var content = new EeaClaimContent
            {
                Nationality = document.NationCode,
                EeaCardId = shown(EeaField.EeaCardId) ? ValueOrNull(document.EeaCardId) : null,
                EeaId = shown(EeaField.EeaId) ? ValueOrNull(document.EeaId) : null,
                InstitutionName = shown(EeaField.InstitutionName) ? ValueOrNull(document.InstitutionName) : null,
                InstitutionNo = shown(EeaField.InstitutionNo) ? ValueOrNull(document.InstitutionNo) : null,
                ValidFrom = shown(EeaField.ValidFrom) ? document.ValidFrom : null,
                ValidTo = shown(EeaField.ValidTo) ? document.ValidTo : null,
            };

            // The document type is sent for any type but NONE when there is data to send or
            // the nation has a separate agreement.
            var separateAgreement = EeaCodeSets.GetNation(document.NationCode).Category == InsuringNationCategory.SeparateAgreement;
            // This checks the values after filtering, so data kept in hidden fields does not
            // count.
            var hasData = content.EeaCardId != null || content.EeaId != null || content.InstitutionName != null ||
                          content.InstitutionNo != null || content.ValidFrom.HasValue || content.ValidTo.HasValue;
            // Example: a DA1 document for a Nordic nation has an all-hidden row and no data, so
            // EeaDok stays null. A PASS document for AU sends PASS even with no data, because AU
            // has a separate agreement.
            if (document.DocumentTypeCode != EeaCodeSets.NONE && (hasData || separateAgreement))
            {
                content.EeaDok = document.DocumentTypeCode;
            }

            return content;
        }

        private static string ValueOrNull(string value)
        {
            // Whitespace-only input is treated like missing input, so it neither fills a field nor
            // counts as data for EeaDok.
            return string.IsNullOrWhiteSpace(value) ? null : value;
        }
    }

    /// <summary>
    /// Document is set only when a single document was chosen. IsAmbiguous is set only when several
    /// valid documents exist and none of them is Current.
    /// </summary>
    public class EeaClaimSelection
    {
        public EeaDocument Document { get; set; }
        public bool IsAmbiguous { get; set; }
    }
}
