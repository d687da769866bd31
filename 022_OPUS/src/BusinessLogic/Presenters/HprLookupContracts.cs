/*
 * These are the contracts for looking up a health professional. The view supplies the search mode
 * and inputs and shows candidates, a confirmation, no match or a categorised error. The prompt
 * handles confirmations, notices and candidate choice.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Presenters
{
    public interface IHprCardSyncPrompt
    {
        bool Confirm(string message);

        void Notify(string message);

        /// <summary>
        /// Returns a nullable int, so null can mean the user picked no candidate.
        /// </summary>
        int? PickCandidate(IList<HprCandidateViewModel> candidates);
    }

    public interface IHprLookupView
    {
        HprSearchMode SelectedSearchMode { get; }

        string IdentifierInput { get; }

        string LastNameInput { get; }

        DateTime? BirthDateInput { get; }

        void ShowCandidates(IList<HprCandidateViewModel> candidates);

        void ShowConfirmation(HprConfirmationViewModel confirmation);

        void ShowNoMatch();

        void ShowError(HprLookupErrorCategory category, string message);
    }
}
