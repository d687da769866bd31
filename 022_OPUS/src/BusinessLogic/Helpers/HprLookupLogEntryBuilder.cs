/*
 * Builds a one-sentence audit text for an HPR lookup in the form "mode: outcome.", using a
 * search-mode label and an outcome label from the resource file. Both labels come from switches
 * with a catch-all default, so every enum value yields some text.
 */
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Turns an <see cref="HprLookupAttempt"/> into a localised one-line description.
    /// </summary>
    public static class HprLookupLogEntryBuilder
    {
        public static string Describe(HprLookupAttempt attempt)
        {
            return DescribeSearchMode(attempt.SearchMode) + ": " + DescribeOutcome(attempt.Result) + ".";
        }

        private static string DescribeOutcome(HprLookupResult result)
        {
            switch (result.ResultKind)
            {
                case HprLookupResult.Kind.Success:
                    return Properties.Resources.HprAudit_OneMatch;
                case HprLookupResult.Kind.Multiple:
                    // The candidate count fills the format string. For example, three candidates
                    // give the MultipleMatches text with 3, and a null candidate list gives 0.
                    return string.Format(Properties.Resources.HprAudit_MultipleMatches, CandidateCount(result));
                case HprLookupResult.Kind.NoMatch:
                    return Properties.Resources.HprAudit_NoMatch;
                default:
                    // Every result kind other than the three above lands here, not only an
                    // explicit failure, and the text shows the error category.
                    return string.Format(Properties.Resources.HprAudit_Failed, result.ErrorCategory);
            }
        }

        private static int CandidateCount(HprLookupResult result)
        {
            if (result.Candidates == null) return 0;
            return result.Candidates.Count;
        }

        private static string DescribeSearchMode(HprSearchMode searchMode)
        {
            switch (searchMode)
            {
                case HprSearchMode.HprNumber:
                    return Properties.Resources.HprAudit_SearchByHprNumber;
                case HprSearchMode.NationalId:
                    return Properties.Resources.HprAudit_SearchByNationalId;
                default:
                    // Any search mode other than HPR number or national id is described as a
                    // search by name and birth date.
                    return Properties.Resources.HprAudit_SearchByNameAndBirthDate;
            }
        }
    }
}
