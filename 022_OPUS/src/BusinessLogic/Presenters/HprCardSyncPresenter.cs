/*
 * Checks the prescriber on an employee DataRow against the HPR directory and writes changed values
 * back only after the user agrees. Sync chooses the lookup path. HandleResult turns the outcome
 * into a notice, a candidate pick or a diff. ApplyOrConfirm collects the changed columns, asks
 * once through the prompt, and only then writes them. Each directory call goes to the audit before
 * its result is handled. The row is edited here but never saved: a true return tells the caller to
 * save it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// Re-validation of a prescriber already linked to an employee, against the HPR register.
    /// When a national id and birth date are given, the prescriber is re-resolved by birth date and
    /// last name, even over a stored HPR number; only without them is the stored HPR number re-checked.
    /// Either way the directory's answer is diffed against the row and only applied after confirmation.
    /// </summary>
    public class HprCardSyncPresenter
    {
        private readonly IHprClient _client;
        private readonly IHprCardSyncPrompt _prompt;
        /// <summary>
        /// This may be null, in which case LogAttempt records nothing.
        /// </summary>
        private readonly IHprLookupAudit _audit;

        public HprCardSyncPresenter(IHprClient client, IHprCardSyncPrompt prompt, IHprLookupAudit audit)
        {
            _client = client;
            _prompt = prompt;
            _audit = audit;
        }

        /// <returns>True when the row was updated and must be saved by the caller.</returns>
        public bool Sync(DataRow employeeRow, string ssn, DateTime? birthDate)
        {
            // Convert.ToString turns a DBNull column into an empty string, so a missing value
            // reads as empty in the checks below.
            var storedHprNumber = Convert.ToString(employeeRow["ProviderID"]);
            var storedLastName = Convert.ToString(employeeRow["LastName"]);
            // Both parts are required: an ssn without a birth date, or the reverse, falls through
            // to the stored HPR number. The ssn value itself is only tested for presence, since
            // the search uses the stored last name and the birth date.
            var hasIdentifier = !string.IsNullOrEmpty(ssn) && birthDate.HasValue;
            var hasHprNumber = !string.IsNullOrEmpty(storedHprNumber);

            // A national id with a birth date wins over a stored HPR number, even when the two disagree:
            // the number is only re-checked when no such id is given.
            if (hasIdentifier)
            {
                // The birth-date search needs a surname. Without one, Sync stops here rather than
                // falling back to the stored HPR number.
                if (string.IsNullOrEmpty(storedLastName))
                {
                    _prompt.Notify(Properties.Resources.HprCardSync_SsnNeedsLastName);
                    return false;
                }
                var result = _client.SearchByNameAndBirthDate(storedLastName, birthDate.Value);
                // The attempt is logged before the result is handled, so it is recorded even if
                // the user later cancels.
                LogAttempt(HprSearchMode.NameAndBirthDate, result);
                return HandleResult(employeeRow, result, includeHprNumber: true,
                    noMatchMessage: string.Format(Properties.Resources.HprCardSync_NoMatchForSsn, storedLastName, birthDate.Value));
            }

            if (hasHprNumber)
            {
                int storedNumber;
                // A stored value such as "12A", or one beyond int range, stops here and is never
                // sent to the directory.
                if (!int.TryParse(storedHprNumber, out storedNumber))
                {
                    _prompt.Notify(Properties.Resources.HprCardSync_InvalidExistingHprNumber);
                    return false;
                }
                var result = _client.GetByHprNumber(storedNumber);
                LogAttempt(HprSearchMode.HprNumber, result);
                return HandleResult(employeeRow, result, includeHprNumber: false,
                    noMatchMessage: string.Format(Properties.Resources.HprCardSync_NoMatchForHprNumber, storedNumber));
            }

            _prompt.Notify(Properties.Resources.HprCardSync_NothingToSearchBy);
            return false;
        }

        /// <summary>
        /// Only Success and Multiple can lead to a change in the row. Every other kind notifies the
        /// user and returns false, and the default branch catches any kind not listed.
        /// </summary>
        private bool HandleResult(DataRow employeeRow, HprLookupResult result, bool includeHprNumber, string noMatchMessage)
        {
            switch (result.ResultKind)
            {
                case HprLookupResult.Kind.Success:
                    return ApplyOrConfirm(employeeRow, result.Match, includeHprNumber);
                case HprLookupResult.Kind.NoMatch:
                    _prompt.Notify(noMatchMessage);
                    return false;
                case HprLookupResult.Kind.Failure:
                    _prompt.Notify(HprLookupMessages.ForCategory(result.ErrorCategory));
                    return false;
                case HprLookupResult.Kind.Multiple:
                    return PickAndApply(employeeRow, result.Candidates, includeHprNumber);
                default:
                    _prompt.Notify(Properties.Resources.HprCardSync_UnexpectedMultiple);
                    return false;
            }
        }

        private bool PickAndApply(DataRow employeeRow, IList<Helseperson> candidates, bool includeHprNumber)
        {
            // The prompt sees only view models and answers with an HPR number, or null for a
            // cancel. That number is then mapped back to the full directory record.
            var chosenHprNumber = _prompt.PickCandidate(candidates.Select(MapCandidate).ToList());
            if (!chosenHprNumber.HasValue)
                return false;
            // If the returned number is not among the candidates, nothing is applied.
            var chosen = candidates.FirstOrDefault(c => c.HprNummer == chosenHprNumber.Value);
            return chosen != null && ApplyOrConfirm(employeeRow, chosen, includeHprNumber);
        }

        private static HprCandidateViewModel MapCandidate(Helseperson person)
        {
            return new HprCandidateViewModel
            {
                HprNumber = person.HprNummer,
                Name = HprPersonFormatter.FormatName(person.Person),
                ProfessionalGroup = HprPersonFormatter.FirstProfessionalGroup(person)
            };
        }

        /// <summary>
        /// Diffs the directory record against the row, confirms the changes in one message, and
        /// writes them back. ProviderID is included only for the SSN path: the number-keyed path
        /// resolved by number, so there is nothing to write back.
        /// </summary>
        private bool ApplyOrConfirm(DataRow employeeRow, Helseperson match, bool includeHprNumber)
        {
            // Only the path that writes ProviderID validates the number first, so an invalid
            // number stops before any diff is shown.
            if (includeHprNumber)
            {
                string errorMessage;
                if (!HprNumberValidator.IsValid(match.HprNummer.ToString(), out errorMessage))
                {
                    _prompt.Notify(errorMessage);
                    return false;
                }
            }

            var diffs = BuildDiffs(employeeRow, match, includeHprNumber);
            // No differences means the row already matches: the user is told it is verified, and
            // the caller has nothing to save.
            if (diffs.Count == 0)
            {
                _prompt.Notify(Properties.Resources.HprCardSync_Verified);
                return false;
            }

            if (!_prompt.Confirm(BuildApplyMessage(match, diffs)))
                return false;

            // Writes happen only after the single confirmation, so a refusal leaves the row
            // untouched.
            foreach (var diff in diffs)
            {
                employeeRow[diff.Column] = diff.NewValue;
            }
            return true;
        }

        /// <summary>
        /// One column that would change. OldValue is kept only so it can be shown in the
        /// confirmation message.
        /// </summary>
        private class FieldDiff
        {
            public string Column;
            public string Label;
            public string OldValue;
            public string NewValue;
        }

        private static IList<FieldDiff> BuildDiffs(DataRow employeeRow, Helseperson match, bool includeHprNumber)
        {
            var diffs = new List<FieldDiff>();
            // ProviderID is added first, so it heads the list of changes in the message.
            if (includeHprNumber)
                AddIfChanged(diffs, employeeRow, "ProviderID", Properties.Resources.HprCardSync_FieldHprNumber, match.HprNummer.ToString());
            AddIfChanged(diffs, employeeRow, "FirstName", Properties.Resources.HprCardSync_FieldFirstName, HprPersonFormatter.FirstName(match.Person));
            AddIfChanged(diffs, employeeRow, "LastName", Properties.Resources.HprCardSync_FieldLastName, HprPersonFormatter.LastName(match.Person));
            return diffs;
        }

        private static void AddIfChanged(IList<FieldDiff> diffs, DataRow employeeRow, string column, string label, string newValue)
        {
            // An empty directory value is skipped, so it never blanks a filled column.
            if (string.IsNullOrEmpty(newValue))
                return;
            var oldValue = Convert.ToString(employeeRow[column]);
            // Differences in case alone are ignored: "HANSEN" against "Hansen" yields no diff, so
            // the row is never rewritten just to change casing.
            if (string.Equals(oldValue, newValue, StringComparison.OrdinalIgnoreCase))
                return;
            diffs.Add(new FieldDiff { Column = column, Label = label, OldValue = oldValue, NewValue = newValue });
        }

        private static string BuildApplyMessage(Helseperson match, IList<FieldDiff> diffs)
        {
            // The header lines identify the match before the changes are listed, and the empty
            // string adds a blank line after them.
            var lines = new List<string>
            {
                string.Format(Properties.Resources.HprCardSync_NameLine, HprPersonFormatter.FormatName(match.Person)),
                string.Format(Properties.Resources.HprCardSync_ProfessionalGroupLine, HprPersonFormatter.FirstProfessionalGroup(match)),
                string.Format(Properties.Resources.HprCardSync_AuthorisationStatusLine, HprPersonFormatter.AuthorisationStatusFor(match)),
                string.Empty
            };
            foreach (var diff in diffs)
            {
                // An empty old value is shown with the blank-value text rather than as nothing.
                var shownOldValue = string.IsNullOrEmpty(diff.OldValue) ? Properties.Resources.HprCardSync_ValueBlank : diff.OldValue;
                lines.Add(string.Format(Properties.Resources.HprCardSync_FieldChanged, diff.Label, shownOldValue, diff.NewValue));
            }
            lines.Add(string.Empty);
            lines.Add(Properties.Resources.HprCardSync_ApplyQuestion);
            // The lines joined with the platform newline are three header lines, a blank, one line
            // per diff, a blank, and the question: two diffs give eight lines.
            return string.Join(Environment.NewLine, lines);
        }

        private void LogAttempt(HprSearchMode searchMode, HprLookupResult result)
        {
            if (_audit == null)
                return;
            _audit.Record(new HprLookupAttempt { SearchMode = searchMode, Result = result });
        }
    }
}
