/*
 * Declares an IPartialMessage handler that builds a request through Create members and moves its
 * current target with StepOut, CurrentTargetName and a save/restore pair.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.Interfaces
{
    public interface IIncomeRequestHandler : Common.Interfaces.IPartialMessage
    {
        void StepOut();

        void CurrentTargetName(out string name);
        void SaveTargetStack(string restoreId);
        void RestoreTargetStack(string restoreId);

        void CreateFinnUtbetalingListeRequestPush(string hjemmelshaverKode);
        /// <summary>
        /// The optional default is compiled into each calling site.
        /// </summary>
        void CreateBruker(string brukerId, string brukerTypeKode = "PERSON");
        void CreateYtelsestypeKodeListItem(string ytelsestypekodeliste);
        void CreatePeriode(System.DateTime fromDate, System.DateTime toDate);
    }
}
