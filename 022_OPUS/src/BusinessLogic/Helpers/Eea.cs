/*
 * Turns EEA coverage state into user-facing text. Each switch-based method maps one value to a
 * localized resource string and throws ArgumentOutOfRangeException for any value it does not list.
 * The settlement banner path asks EeaRules.GetCoverageLock about each treatment date, renders
 * every lock it returns with ForCoverageLock, and merges dates that share a message into one
 * warning line. The claim-block path takes EeaClaimFailure records, groups them by the reason text
 * from ForClaimBlockReason and then by patient, and builds a multi-line message between a heading
 * and a closing line. Nothing is kept between calls.
 */
using System;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Presenters;

namespace OPUS.BusinessLogic.Helpers
{
    public class EeaClaimContent
    {
        public string Nationality { get; set; }
        public string EeaDok { get; set; }

        public string EeaCardId { get; set; }

        public string EeaId { get; set; }

        public string InstitutionName { get; set; }

        public string InstitutionNo { get; set; }

        public DateTime? ValidFrom { get; set; }

        public DateTime? ValidTo { get; set; }
    }

    /// <summary>
    /// Why a claim is blocked. ForClaimBlockReason and IsNoDocument check IsAmbiguous first, so
    /// CoverageLock is read only when IsAmbiguous is false.
    /// </summary>
    public class EeaClaimBlockReason
    {
        public EeaCoverageLock CoverageLock { get; set; }
        public bool IsAmbiguous { get; set; }
    }

    /// <summary>
    /// One blocked treatment for one patient. ForClaimBlock groups these by reason text, then by
    /// name plus number, and lists their dates.
    /// </summary>
    public class EeaClaimFailure
    {
        public string PatientName { get; set; }
        public string PatientNo { get; set; }
        public DateTime TreatmentDate { get; set; }
        public EeaClaimBlockReason Reason { get; set; }
    }

    public static class EeaMessages
    {
        public static string ConfirmSetCurrent
        {
            get { return OPUS.BusinessLogic.Properties.Resources.Eea_ConfirmSetCurrent; }
        }

        public static string ConfirmClose
        {
            get { return OPUS.BusinessLogic.Properties.Resources.Eea_ConfirmClose; }
        }

        public static string ConfirmDelete
        {
            get { return OPUS.BusinessLogic.Properties.Resources.Eea_ConfirmDelete; }
        }

        public static string SettlementBannerClosing
        {
            get { return OPUS.BusinessLogic.Properties.Resources.Eea_SettlementBanner_Closing; }
        }

        /// <summary>
        /// The enum-to-text methods below throw ArgumentOutOfRangeException for values outside the
        /// listed cases, including integers cast to the enum. Callers get an exception rather than
        /// an empty string.
        /// </summary>
        public static string ForIdStatus(EeaIdStatus idStatus)
        {
            switch (idStatus)
            {
                case EeaIdStatus.Fnr:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_IdStatus_Fnr;
                case EeaIdStatus.DNumber:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_IdStatus_DNumber;
                case EeaIdStatus.BirthDateAndNameOnly:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_IdStatus_BirthDateAndNameOnly;
                default:
                    throw new ArgumentOutOfRangeException("idStatus", idStatus, null);
            }
        }

        /// <summary>
        /// The code "NONE" is replaced by localized text. Any other code, null included, is
        /// returned unchanged as the label.
        /// </summary>
        public static string ForDocumentType(string code)
        {
            return code == "NONE"
                ? OPUS.BusinessLogic.Properties.Resources.Eea_DocumentType_None
                : code;
        }

        public static string ForStatus(EeaDocumentStatus status)
        {
            switch (status)
            {
                case EeaDocumentStatus.Complete:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Status_Complete;
                case EeaDocumentStatus.MissingFields:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Status_MissingFields;
                case EeaDocumentStatus.Expired:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Status_Expired;
                case EeaDocumentStatus.Closed:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Status_Closed;
                default:
                    throw new ArgumentOutOfRangeException("status", status, null);
            }
        }

        public static string ForField(EeaField field)
        {
            switch (field)
            {
                case EeaField.EeaId:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_EeaId;
                case EeaField.EeaCardId:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_EeaCardId;
                case EeaField.InstitutionName:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_InstitutionName;
                case EeaField.InstitutionNo:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_InstitutionNo;
                case EeaField.ValidFrom:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_ValidFrom;
                case EeaField.ValidTo:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_ValidTo;
                case EeaField.IssueDate:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Field_IssueDate;
                default:
                    throw new ArgumentOutOfRangeException("field", field, null);
            }
        }

        /// <summary>
        /// Only the EhicField hint takes a parameter: EhicFieldNo is inserted into the resource
        /// format. None yields an empty string, not an exception.
        /// </summary>
        public static string ForHint(EeaFieldState state)
        {
            switch (state.Hint)
            {
                case EeaFieldHint.None:
                    return "";
                case EeaFieldHint.EhicField:
                    return string.Format(Properties.Resources.Eea_Hint_EhicField, state.EhicFieldNo);
                case EeaFieldHint.S1EndDate:
                    return Properties.Resources.Eea_Hint_S1EndDate;
                case EeaFieldHint.Optional:
                    return Properties.Resources.Eea_Hint_Optional;
                default:
                    throw new ArgumentOutOfRangeException("state", state.Hint, null);
            }
        }

        public static string ForCategory(InsuringNationCategory category)
        {
            switch (category)
            {
                case InsuringNationCategory.NordicConventionAndEea:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_NordicConventionAndEea;
                case InsuringNationCategory.NordicConvention:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_NordicConvention;
                case InsuringNationCategory.Eea:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_Eea;
                case InsuringNationCategory.SeparateAgreement:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_SeparateAgreement;
                default:
                    throw new ArgumentOutOfRangeException("category", category, null);
            }
        }

        public static string ForCategoryTooltip(InsuringNationCategory category)
        {
            switch (category)
            {
                case InsuringNationCategory.NordicConventionAndEea:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_NordicConventionAndEea_Tooltip;
                case InsuringNationCategory.NordicConvention:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_NordicConvention_Tooltip;
                case InsuringNationCategory.Eea:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_Eea_Tooltip;
                case InsuringNationCategory.SeparateAgreement:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Category_SeparateAgreement_Tooltip;
                default:
                    throw new ArgumentOutOfRangeException("category", category, null);
            }
        }

        /// <summary>
        /// None maps to an empty string, so callers can show the result without first checking for
        /// None.
        /// </summary>
        public static string ForInfo(EeaInfoMessage message)
        {
            switch (message)
            {
                case EeaInfoMessage.None:
                    return "";
                case EeaInfoMessage.SeparateAgreement:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Info_SeparateAgreement;
                case EeaInfoMessage.S1PatientHasFnr:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Info_S1PatientHasFnr;
                case EeaInfoMessage.Nordic:
                    return Properties.Resources.Eea_Info_Nordic;
                default:
                    throw new ArgumentOutOfRangeException("message", message, null);
            }
        }

        public static string ForError(EeaValidationError error)
        {
            switch (error)
            {
                case EeaValidationError.NationRequired:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Error_NationRequired;
                case EeaValidationError.DocumentTypeRequired:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Error_DocumentTypeRequired;
                case EeaValidationError.DocumentTypeNotOffered:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Error_DocumentTypeNotOffered;
                case EeaValidationError.ValidToBeforeValidFrom:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Error_ValidToBeforeValidFrom;
                case EeaValidationError.IssueDateInFuture:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Error_IssueDateInFuture;
                default:
                    throw new ArgumentOutOfRangeException("error", error, null);
            }
        }

        /// <summary>
        /// Expired and NotYetValid read Document.ValidTo.Value or Document.ValidFrom.Value, and
        /// MissingFields reads Document. The lock must carry a document with the matching date set,
        /// or these cases throw. NoDocument touches neither.
        /// </summary>
        public static string ForCoverageLock(EeaCoverageLock coverageLock, string dateFormat)
        {
            switch (coverageLock.Reason)
            {
                case EeaCoverageLockReason.NoDocument:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_CoverageLock_NoDocument;
                case EeaCoverageLockReason.Expired:
                    return string.Format(
                        OPUS.BusinessLogic.Properties.Resources.Eea_CoverageLock_Expired,
                        ForDocumentType(coverageLock.Document.DocumentTypeCode),
                        coverageLock.Document.ValidTo.Value.ToString(dateFormat));
                case EeaCoverageLockReason.NotYetValid:
                    return string.Format(
                        OPUS.BusinessLogic.Properties.Resources.Eea_CoverageLock_NotYetValid,
                        ForDocumentType(coverageLock.Document.DocumentTypeCode),
                        coverageLock.Document.ValidFrom.Value.ToString(dateFormat));
                case EeaCoverageLockReason.MissingFields:
                    return string.Format(
                        OPUS.BusinessLogic.Properties.Resources.Eea_CoverageLock_MissingFields,
                        ForDocumentType(coverageLock.Document.DocumentTypeCode));
                default:
                    throw new ArgumentOutOfRangeException("coverageLock", coverageLock.Reason, null);
            }
        }

        /// <summary>
        /// Asks EeaRules.GetCoverageLock about each treatment date and treats a null result as a
        /// date with no problem. Only dates that have a lock become failures, so an empty result
        /// means every date is covered.
        /// </summary>
        public static System.Collections.Generic.IList<string> ForSettlementBanner(
            EeaIdStatus idStatus,
            System.Collections.Generic.IList<EeaDocument> documents,
            System.Collections.Generic.IEnumerable<DateTime> treatmentDates,
            DateTime today,
            string dateFormat)
        {
            var failures = new System.Collections.Generic.List<System.Collections.Generic.KeyValuePair<DateTime, string>>();
            foreach (var treatmentDate in treatmentDates)
            {
                var coverage = EeaRules.GetCoverageLock(idStatus, documents, treatmentDate, today);
                if (coverage != null)
                {
                    failures.Add(new System.Collections.Generic.KeyValuePair<DateTime, string>(
                        treatmentDate,
                        ForCoverageLock(coverage, dateFormat)));
                }
            }

            // Formatting is shared with the overload below, which callers can also use with
            // failures built elsewhere.
            return ForSettlementBanner(failures, dateFormat);
        }

        /// <summary>
        /// Sorting comes before GroupBy because GroupBy keeps the order in which keys first appear.
        /// Lines therefore come out in order of each message's earliest date, with each line's
        /// dates ascending. Example: (day 3, A), (day 1, B), (day 2, A) gives "⚠ day1: B" and then
        /// "⚠ day2, day3: A".
        /// </summary>
        public static System.Collections.Generic.IList<string> ForSettlementBanner(
            System.Collections.Generic.IEnumerable<System.Collections.Generic.KeyValuePair<DateTime, string>> failures,
            string dateFormat)
        {
            return failures
                .OrderBy(failure => failure.Key)
                .GroupBy(failure => failure.Value)
                .Select(group => "⚠ " + string.Join(", ", group.Select(failure => failure.Key.ToString(dateFormat))) + ": " + group.Key)
                .ToList();
        }

        /// <summary>
        /// Builds the whole message as one string joined with Environment.NewLine. The heading's
        /// count is the number of failure records, not patients, so one patient with three dates
        /// counts 3.
        /// </summary>
        public static string ForClaimBlock(System.Collections.Generic.IEnumerable<EeaClaimFailure> failures, string dateFormat)
        {
            // Materialized once because the failures are enumerated several times below: All,
            // Count and GroupBy.
            var failureList = failures.ToList();
            // All returns true on an empty list, so no failures gives the no-document heading with
            // a count of 0, no sections, and the closing line.
            var allNoDocument = failureList.All(failure => IsNoDocument(failure.Reason));
            var lines = new System.Collections.Generic.List<string>
            {
                string.Format(
                    allNoDocument
                        ? OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_HeadingNoDocument
                        : OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_Heading,
                    failureList.Count)
            };

            // Sections are keyed by the rendered reason text, so locks that render the same text
            // merge into one section. Sections are ordered by their earliest treatment date.
            foreach (var section in failureList
                .GroupBy(failure => ForClaimBlockReason(failure.Reason, dateFormat))
                .OrderBy(section => section.Min(failure => failure.TreatmentDate)))
            {
                // When every failure is a missing document, the heading already says so, and
                // per-section titles would repeat it. They are shown only for mixed reasons.
                if (!allNoDocument)
                {
                    // A trailing period is trimmed before the colon is added, so "Expired."
                    // becomes "Expired:".
                    lines.Add(section.Key.TrimEnd('.') + ":");
                }

                // Within a section, one line per patient, ordered by name and then number. The
                // number is added in parentheses only when it is not null or empty.
                lines.AddRange(section
                    .GroupBy(failure => new { failure.PatientName, failure.PatientNo })
                    .OrderBy(patient => patient.Key.PatientName)
                    .ThenBy(patient => patient.Key.PatientNo)
                    .Select(patient => string.Format(
                        OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_Line,
                        string.IsNullOrEmpty(patient.Key.PatientNo) ? patient.Key.PatientName : patient.Key.PatientName + " (" + patient.Key.PatientNo + ")",
                        ForClaimBlockDates(patient.Select(failure => failure.TreatmentDate), dateFormat))));
            }

            lines.Add(OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_Closing);
            return string.Join(Environment.NewLine, lines);
        }

        /// <summary>
        /// Short-circuit evaluation means CoverageLock is not touched for ambiguous reasons, so it
        /// may be null in that case.
        /// </summary>
        private static bool IsNoDocument(EeaClaimBlockReason reason)
        {
            return !reason.IsAmbiguous && reason.CoverageLock.Reason == EeaCoverageLockReason.NoDocument;
        }

        /// <summary>
        /// Ambiguity takes precedence over the lock. A missing document uses its own claim-block
        /// text instead of the coverage-lock wording. Other reasons reuse ForCoverageLock.
        /// </summary>
        private static string ForClaimBlockReason(EeaClaimBlockReason reason, string dateFormat)
        {
            if (reason.IsAmbiguous)
                return OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_Ambiguous;

            return IsNoDocument(reason)
                ? OPUS.BusinessLogic.Properties.Resources.Eea_ClaimBlock_NoDocument
                : ForCoverageLock(reason.CoverageLock, dateFormat);
        }

        /// <summary>
        /// Groups by calendar day, ignoring time of day, and lists the days in order. A day with
        /// several treatments gets a count. Example: two treatments on day 1 and one on day 2 gives
        /// "day1 (2), day2".
        /// </summary>
        private static string ForClaimBlockDates(
            System.Collections.Generic.IEnumerable<DateTime> treatmentDates,
            string dateFormat)
        {
            return string.Join(", ", treatmentDates
                .GroupBy(treatmentDate => treatmentDate.Date)
                .OrderBy(date => date.Key)
                .Select(date => date.Key.ToString(dateFormat) + (date.Count() > 1 ? " (" + date.Count() + ")" : "")));
        }

        /// <summary>
        /// A null Status means there is nothing to show and yields an empty string. MissingFields
        /// lists each field's localized name. Expired requires ExpiredOn to have a value. Closed
        /// reuses the status text.
        /// </summary>
        public static string ForFooter(EeaDocumentFooter footer, string dateFormat)
        {
            switch (footer.Status)
            {
                case null:
                    return "";
                case EeaDocumentStatus.Complete:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Footer_Complete;
                case EeaDocumentStatus.MissingFields:
                    var missing = string.Join(", ", footer.MissingFields.Select(ForField));
                    return string.Format(OPUS.BusinessLogic.Properties.Resources.Eea_Footer_Missing, missing);
                case EeaDocumentStatus.Expired:
                    return string.Format(OPUS.BusinessLogic.Properties.Resources.Eea_Footer_Expired, footer.ExpiredOn.Value.ToString(dateFormat));
                case EeaDocumentStatus.Closed:
                    return OPUS.BusinessLogic.Properties.Resources.Eea_Status_Closed;
                default:
                    throw new ArgumentOutOfRangeException("footer", footer.Status, null);
            }
        }
    }

}
