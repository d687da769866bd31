using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    // The per-nation, per-document-type and per-field rule matrix, the document status,
    // the missing-field validation, the banner rule and the coverage lock rule.
    public static class EeaRules
    {
        /// <summary>
        /// Seven H characters, one per field, so every field is hidden and none is required.
        /// </summary>
        private const string NoEeaInformation = "HHHHHHH";

        // EeaField order: EeaId, EeaCardId, InstitutionName, InstitutionNo, ValidFrom, ValidTo, IssueDate.
        // H = hidden, O = optional, R = required, N = never sent.

        // documentType to row, for Nordic nations. NONE and DA1 carry no EEA information.
        private static readonly Dictionary<string, string> _nordicRows = new Dictionary<string, string>
        {
            { EeaCodeSets.NONE, NoEeaInformation },
            { EeaCodeSets.DA1, NoEeaInformation },
            { EeaCodeSets.S2, "RHRRRRR" },
            { EeaCodeSets.S3, "RHRRRRR" },
        };

        // documentType to row, for EEA nations abroad.
        private static readonly Dictionary<string, string> _eeaRows = new Dictionary<string, string>
        {
            { EeaCodeSets.EHIC, "RRRRRRH" },
            { EeaCodeSets.HAST, "RNRRRRR" },
            { EeaCodeSets.DA1, "RHRRROR" },
            { EeaCodeSets.S1, "RHRRROR" },
            { EeaCodeSets.S2, "RHRRRRR" },
            { EeaCodeSets.S3, "RHRRRNR" },
        };

        // The coverage lock activates on 1 November 2026.
        public static readonly DateTime CoverageLockFrom = new DateTime(2026, 11, 1);

        /// <summary>
        /// Returns one rule per EeaField, indexed by the enum value, or null when the nation is
        /// unknown or does not offer the type. The row strings must stay seven characters long, in
        /// EeaField order, or rules[(int)field] goes out of range.
        /// </summary>
        public static EeaFieldRule[] GetRules(string documentType, string nationCode, EeaIdStatus idStatus)
        {
            var nation = EeaCodeSets.GetNation(nationCode);
            // This check guarantees the dictionary lookup below finds a key. A type added to
            // GetDocumentTypes also needs a row in _nordicRows or _eeaRows, or the indexer throws
            // KeyNotFoundException.
            if (nation == null || !EeaCodeSets.GetDocumentTypes(nation.Code).Contains(documentType))
            {
                return null;
            }

            string row;
            // Separate-agreement nations, and S1 for a patient with an identity number: no EEA information.
            if (nation.Category == InsuringNationCategory.SeparateAgreement ||
                (documentType == EeaCodeSets.S1 && idStatus != EeaIdStatus.BirthDateAndNameOnly))
            {
                row = NoEeaInformation;
            }
            else
            {
                // Example: nation "SE" with S2 takes _nordicRows["S2"], "RHRRRRR", which makes
                // EeaCardId hidden and all other fields required.
                row = (nation.IsNordic ? _nordicRows : _eeaRows)[documentType];
            }

            return row.Select(ParseRule).ToArray();
        }

        public static EeaFieldRule GetRule(string documentType, string nationCode, EeaIdStatus idStatus, EeaField field)
        {
            var rules = GetRules(documentType, nationCode, idStatus);
            // Null rules map to Hidden, so callers never need to handle a missing combination.
            return rules == null ? EeaFieldRule.Hidden : rules[(int)field];
        }

        public static bool IsShown(EeaFieldRule rule)
        {
            // NeverSent counts as not shown, so ClearHiddenFields clears it and the claim content
            // omits it, just like Hidden.
            return rule == EeaFieldRule.Optional || rule == EeaFieldRule.Required;
        }

        // Info alerts above the fields: only when none of the fields are required.
        // Separate-agreement nations first - also for an S1 with a Norwegian identity number.
        public static EeaInfoMessage GetInfoMessage(string documentType, string nationCode, EeaIdStatus idStatus)
        {
            var rules = GetRules(documentType, nationCode, idStatus);
            // Any required field means the form itself explains the document, so no alert is
            // shown. Null rules also give None, which keeps the GetNation call below from seeing
            // an unknown nation.
            if (rules == null || rules.Contains(EeaFieldRule.Required))
            {
                return EeaInfoMessage.None;
            }

            // The order matters: separate agreement beats the S1 case, and Nordic is the fallback
            // for the remaining all-hidden rows, NONE and DA1 under a Nordic nation.
            if (EeaCodeSets.GetNation(nationCode).Category == InsuringNationCategory.SeparateAgreement)
            {
                return EeaInfoMessage.SeparateAgreement;
            }

            if (documentType == EeaCodeSets.S1 && idStatus != EeaIdStatus.BirthDateAndNameOnly)
            {
                return EeaInfoMessage.S1PatientHasFnr;
            }

            return EeaInfoMessage.Nordic;
        }

        // The fields that are required by the rule and empty.
        public static IList<EeaField> GetMissingFields(EeaDocument document, EeaIdStatus idStatus)
        {
            var rules = GetRules(document.DocumentTypeCode, document.NationCode, idStatus);
            if (rules == null)
            {
                return new List<EeaField>();
            }

            // Whitespace-only text counts as empty. Optional and NeverSent fields never count as
            // missing.
            return AllFields().Where(f => rules[(int)f] == EeaFieldRule.Required && IsEmpty(document, f)).ToList();
        }

        // Document status. Null when the nation/type combination has no rules.
        public static EeaDocumentStatus? GetStatus(EeaDocument document, EeaIdStatus idStatus, DateTime today)
        {
            // Closed wins before the rules are checked, so a closed document of a combination no
            // longer offered still gets a status.
            if (document.State == EeaDocumentState.Closed)
            {
                return EeaDocumentStatus.Closed;
            }

            if (GetRules(document.DocumentTypeCode, document.NationCode, idStatus) == null)
            {
                return null;
            }

            // Compared by date only, so a document whose ValidTo is today is still not expired. A
            // missing ValidTo never expires.
            if (document.ValidTo.HasValue && document.ValidTo.Value.Date < today.Date)
            {
                return EeaDocumentStatus.Expired;
            }

            return GetMissingFields(document, idStatus).Count > 0 ? EeaDocumentStatus.Incomplete : EeaDocumentStatus.Complete;
        }

        // The banner: a BirthDateAndNameOnly patient without an effectively current document.
        public static bool NeedsBanner(EeaDocument current, EeaIdStatus idStatus, DateTime today)
        {
            return idStatus == EeaIdStatus.BirthDateAndNameOnly && !IsEffectivelyCurrent(current, idStatus, today);
        }

        // Documents exist, but none of them is effectively current.
        public static bool HasNoCurrentDocument(bool hasDocuments, EeaDocument current, EeaIdStatus idStatus, DateTime today)
        {
            return hasDocuments && !IsEffectivelyCurrent(current, idStatus, today);
        }

        public static bool IsEffectivelyCurrent(EeaDocument document, EeaIdStatus idStatus, DateTime today)
        {
            // The Current state alone is not enough; the document must also be Complete today, not
            // Expired or Incomplete.
            return document != null && document.State == EeaDocumentState.Current &&
                   GetStatus(document, idStatus, today) == EeaDocumentStatus.Complete;
        }

        // The coverage lock applies to BirthDateAndNameOnly patients from CoverageLockFrom.
        public static bool IsCoverageLockActive(EeaIdStatus idStatus, DateTime today)
        {
            // From 1 November 2026 inclusive, with the time of day ignored. Patients with an Fnr
            // or a D-number are never locked.
            return idStatus == EeaIdStatus.BirthDateAndNameOnly && today.Date >= CoverageLockFrom;
        }

        // Null when the lock is not active or an open document is valid on the treatment date.
        // Otherwise the reason.
        public static EeaCoverageLock GetCoverageLock(EeaIdStatus idStatus, IList<EeaDocument> openDocuments, DateTime treatmentDate, DateTime today)
        {
            if (!IsCoverageLockActive(idStatus, today))
            {
                return null;
            }

            // Closed documents are dropped again here, so the parameter may safely contain them.
            var open = openDocuments.Where(d => d.State != EeaDocumentState.Closed).ToList();
            // Validity is judged on the treatment date rather than today, both for expiry and for
            // completeness.
            if (open.Any(d => IsValidOn(d, idStatus, treatmentDate)))
            {
                return null;
            }

            if (open.Count == 0)
            {
                return new EeaCoverageLock { Reason = EeaCoverageLockReason.NoDocument };
            }

            // The current document if any, otherwise the most recently registered or changed.
            var document = open.FirstOrDefault(d => d.State == EeaDocumentState.Current)
                        ?? open.OrderByDescending(d => d.ChangedDate ?? d.RegisteredDate).First();

            // The reasons are checked in a fixed order, expired then not yet valid, and
            // MissingFields is the fallback. A document whose combination has no rules also ends
            // up as MissingFields.
            if (document.ValidTo.HasValue && document.ValidTo.Value.Date < treatmentDate.Date)
            {
                return new EeaCoverageLock { Reason = EeaCoverageLockReason.Expired, Document = document };
            }

            if (document.ValidFrom.HasValue && document.ValidFrom.Value.Date > treatmentDate.Date)
            {
                return new EeaCoverageLock { Reason = EeaCoverageLockReason.NotYetValid, Document = document };
            }

            return new EeaCoverageLock { Reason = EeaCoverageLockReason.MissingFields, Document = document };
        }

        // A document is valid on a date when it is complete on that date and its validity
        // does not start after that date.
        internal static bool IsValidOn(EeaDocument document, EeaIdStatus idStatus, DateTime date)
        {
            // GetStatus already rejects a ValidTo before the date; this adds the ValidFrom bound.
            // Example: ValidFrom 10 March makes the document invalid on 9 March and valid from 10
            // March.
            return GetStatus(document, idStatus, date) == EeaDocumentStatus.Complete &&
                   (!document.ValidFrom.HasValue || document.ValidFrom.Value.Date <= date.Date);
        }

        // Validation when saving a document.
        public static EeaValidationError Validate(EeaDocument document, DateTime today)
        {
            // The checks run in order and only the first error is returned, so the nation is
            // checked before the type.
            if (EeaCodeSets.GetNation(document.NationCode) == null)
            {
                return EeaValidationError.NationRequired;
            }

            if (string.IsNullOrEmpty(document.DocumentTypeCode))
            {
                return EeaValidationError.DocumentTypeRequired;
            }

            // Catches a type the nation does not offer, for example EHIC for a Nordic nation or
            // NONE for an EEA nation.
            if (!EeaCodeSets.GetDocumentTypes(document.NationCode).Contains(document.DocumentTypeCode))
            {
                return EeaValidationError.DocumentTypeNotOffered;
            }

            // A single-day validity, with ValidTo on the same date as ValidFrom, is allowed.
            if (document.ValidFrom.HasValue && document.ValidTo.HasValue && document.ValidTo.Value.Date < document.ValidFrom.Value.Date)
            {
                return EeaValidationError.ValidToBeforeValidFrom;
            }

            // An issue date of today is allowed; only a later date fails.
            if (document.IssueDate.HasValue && document.IssueDate.Value.Date > today.Date)
            {
                return EeaValidationError.IssueDateInFuture;
            }

            return EeaValidationError.None;
        }

        // Saving also clears the values of fields that the combination does not show.
        public static void ClearHiddenFields(EeaDocument document, EeaIdStatus idStatus)
        {
            var rules = GetRules(document.DocumentTypeCode, document.NationCode, idStatus);
            if (rules == null)
            {
                return;
            }

            // Clears Hidden and NeverSent fields alike. An unknown combination keeps all its
            // values.
            foreach (var field in AllFields().Where(f => !IsShown(rules[(int)f])))
            {
                Clear(document, field);
            }
        }

        private static IEnumerable<EeaField> AllFields()
        {
            // Relies on EeaField values being 0 to 6 in row order, because they are used as
            // indexes into the rule array.
            return Enum.GetValues(typeof(EeaField)).Cast<EeaField>();
        }

        private static EeaFieldRule ParseRule(char code)
        {
            switch (code)
            {
                case 'O': return EeaFieldRule.Optional;
                case 'R': return EeaFieldRule.Required;
                case 'N': return EeaFieldRule.NeverSent;
                // Any character other than O, R or N, including H, means hidden.
                default: return EeaFieldRule.Hidden;
            }
        }

        private static bool IsEmpty(EeaDocument document, EeaField field)
        {
            switch (field)
            {
                case EeaField.EeaId: return string.IsNullOrWhiteSpace(document.EeaId);
                case EeaField.EeaCardId: return string.IsNullOrWhiteSpace(document.EeaCardId);
                case EeaField.InstitutionName: return string.IsNullOrWhiteSpace(document.InstitutionName);
                case EeaField.InstitutionNo: return string.IsNullOrWhiteSpace(document.InstitutionNo);
                case EeaField.ValidFrom: return !document.ValidFrom.HasValue;
                case EeaField.ValidTo: return !document.ValidTo.HasValue;
                // The default case is IssueDate; a new EeaField value would silently be treated as
                // IssueDate here and in Clear.
                default: return !document.IssueDate.HasValue;
            }
        }

        private static void Clear(EeaDocument document, EeaField field)
        {
            switch (field)
            {
                case EeaField.EeaId: document.EeaId = null; break;
                case EeaField.EeaCardId: document.EeaCardId = null; break;
                case EeaField.InstitutionName: document.InstitutionName = null; break;
                case EeaField.InstitutionNo: document.InstitutionNo = null; break;
                case EeaField.ValidFrom: document.ValidFrom = null; break;
                case EeaField.ValidTo: document.ValidTo = null; break;
                default: document.IssueDate = null; break;
            }
        }
    }
}
