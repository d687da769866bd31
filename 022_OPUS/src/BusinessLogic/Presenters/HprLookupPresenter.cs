using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// Drives the HPR lookup dialog. The dialog owns no lookup logic and no DataRow mutation:
    /// it calls this presenter when the user presses Søk and hands back the selected candidate.
    /// The presenter turns the client's outcome into view calls, and writes the confirmed
    /// HPR number and name back onto the employee DataRow on request.
    /// </summary>
    public class HprLookupPresenter
    {
        private readonly IHprLookupView _view;
        private readonly IHprClient _client;
        private readonly IHprLookupAudit _audit;

        /// <summary>
        /// The person last shown for confirmation. Confirm writes only this one and then clears it,
        /// so a second Confirm without a new selection does nothing.
        /// </summary>
        private Helseperson _confirmed;
        /// <summary>
        /// Set only by a Multiple result and never cleared. SelectCandidate therefore matches
        /// against the most recent candidate list, and it ignores numbers not in that list.
        /// </summary>
        private System.Collections.Generic.IList<Helseperson> _lastCandidates;

        public HprLookupPresenter(IHprLookupView view, IHprClient client, IHprLookupAudit audit)
        {
            _view = view;
            _client = client;
            _audit = audit;
        }

        /// <summary>
        /// Press Søk: read the view's selected mode and inputs, hit the lookup, render the result.
        /// </summary>
        public void Search()
        {
            var searchMode = _view.SelectedSearchMode;
            var result = Execute(searchMode);
            // Logged before anything is shown, so failures and unparseable input are audited too.
            LogAttempt(searchMode, result);
            Dispatch(result);
        }

        /// <summary>
        /// Shows the candidate the clinician picked from the list for confirmation.
        /// </summary>
        public void SelectCandidate(int hprNumber)
        {
            if (_lastCandidates == null)
                return;
            var chosen = _lastCandidates.FirstOrDefault(c => c.HprNummer == hprNumber);
            if (chosen == null)
                return;
            ShowConfirmationFor(chosen);
        }

        /// <summary>
        /// Use selected – writes the confirmed HPR number and name onto the employee row.
        /// Called once the clinician has confirmed the prescriber.
        /// </summary>
        public void Confirm(DataRow employeeRow)
        {
            // Nothing is confirmed, or it was already applied: leave the row alone.
            if (_confirmed == null)
                return;
            // The number is re-validated before it is stored, even though it came from the directory,
            // so a directory row with a bad number is never written.
            var candidateValue = _confirmed.HprNummer.ToString();
            string errorMessage;
            if (!HprNumberValidator.IsValid(candidateValue, out errorMessage))
            {
                _view.ShowError(HprLookupErrorCategory.Unknown, errorMessage);
                return;
            }
            // Stored as the number's decimal string, the same text that was validated.
            employeeRow["ProviderID"] = candidateValue;
            ApplyName(employeeRow, _confirmed.Person);
            _confirmed = null;
        }

        /// <summary>
        /// An empty first or last name from the directory keeps the row's existing value rather
        /// than blanking it.
        /// </summary>
        private static void ApplyName(DataRow employeeRow, Person person)
        {
            var firstName = HprPersonFormatter.FirstName(person);
            var lastName = HprPersonFormatter.LastName(person);
            if (!string.IsNullOrEmpty(firstName))
                employeeRow["FirstName"] = firstName;
            if (!string.IsNullOrEmpty(lastName))
                employeeRow["LastName"] = lastName;
        }

        private HprLookupResult Execute(HprSearchMode searchMode)
        {
            switch (searchMode)
            {
                case HprSearchMode.HprNumber:
                    return ExecuteByHprNumber();
                case HprSearchMode.NationalId:
                    return _client.GetByNationalId(_view.IdentifierInput);
                case HprSearchMode.NameAndBirthDate:
                    // A missing birth date is sent as DateTime.MinValue, not rejected here.
                    return _client.SearchByNameAndBirthDate(_view.LastNameInput, _view.BirthDateInput.GetValueOrDefault());
                default:
                    return HprLookupResult.Failure(HprLookupErrorCategory.Unknown);
            }
        }

        private HprLookupResult ExecuteByHprNumber()
        {
            int hprNumber;
            // Non-numeric or out-of-range input, such as "12a" or a value above int.MaxValue, is
            // reported as an Unknown failure without calling the client.
            if (!int.TryParse(_view.IdentifierInput, out hprNumber))
                return HprLookupResult.Failure(HprLookupErrorCategory.Unknown);
            return _client.GetByHprNumber(hprNumber);
        }

        private void Dispatch(HprLookupResult result)
        {
            _confirmed = null;
            // A kind not listed here shows nothing.
            switch (result.ResultKind)
            {
                case HprLookupResult.Kind.Success:
                    ShowConfirmationFor(result.Match);
                    break;
                case HprLookupResult.Kind.Multiple:
                    _lastCandidates = result.Candidates;
                    _view.ShowCandidates(result.Candidates.Select(MapCandidate).ToList());
                    break;
                case HprLookupResult.Kind.NoMatch:
                    _view.ShowNoMatch();
                    break;
                case HprLookupResult.Kind.Failure:
                    _view.ShowError(result.ErrorCategory, MessageFor(result.ErrorCategory));
                    break;
            }
        }

        private void ShowConfirmationFor(Helseperson person)
        {
            // Direct success and a picked candidate both pass through here, so Confirm always
            // writes what was last displayed.
            _confirmed = person;
            _view.ShowConfirmation(MapConfirmation(person));
        }

        private void LogAttempt(HprSearchMode searchMode, HprLookupResult result)
        {
            // Auditing is optional; a null audit skips logging.
            if (_audit == null)
                return;
            _audit.Record(new HprLookupAttempt { SearchMode = searchMode, Result = result });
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

        private static HprConfirmationViewModel MapConfirmation(Helseperson person)
        {
            return new HprConfirmationViewModel
            {
                HprNumber = person.HprNummer,
                Name = HprPersonFormatter.FormatName(person.Person),
                ProfessionalGroup = HprPersonFormatter.FirstProfessionalGroup(person),
                AuthorisationStatus = HprPersonFormatter.AuthorisationStatusFor(person)
            };
        }

        private static string MessageFor(HprLookupErrorCategory category)
        {
            return HprLookupMessages.ForCategory(category);
        }
    }
}
