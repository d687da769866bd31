// frmTVR2008List compares SeClaimMessage's and SeStatisticalVisit's columns with these names.
// Only the names with a value in other code are here, each pointing at it: a claim has
// PreAssessmentClaimStatus 0 and a pre-assessment not yet sent 1 (022's PreAssessmentClaimStatusType None/Saved; the
// list's filter takes 0 for claims), the after-check is ClaimType 5 (SeClaimMessageType.AfterCheck; the list's filter),
// a claim whose attachments got an error answer has FileItemStatus 1 (022's claim-list query: ErrorCode 1..999 gives 1),
// and the FKResponse columns hold FKResponseResultType (OK = 1, Waiting the unanswered 0).
namespace OPUS.UI.Dental
{
    internal static class OpusDefines
    {
        internal static class ClaimMessage
        {
            internal enum PreAssessmentClaimStatus
            {
                Claim = OPUS.Main.PreAssessmentClaimStatusType.None,
                PreAssessment = OPUS.Main.PreAssessmentClaimStatusType.Saved
            }

            internal enum ClaimType
            {
                AfterCheck = OPUS.Main.SeClaimMessageType.AfterCheck
            }

            internal enum FileItemStatus
            {
                FileRowError = 1
            }

            internal enum FKResponse
            {
                OK = OPUS.Main.FKResponseResultType.OK,
                Waiting = OPUS.Main.FKResponseResultType.None
            }

            // An after-check's or pre-assessment's Treated: marked finished is handled (1, the list's "Handled" filter),
            // taken back is -1, as 022's ResetSeClaimMessageTreated_V2 resets it (FKClaimTreatedType OK/None).
            internal enum AfterCheckResponse
            {
                OK = OPUS.Main.FKClaimTreatedType.OK,
                SendError = OPUS.Main.FKClaimTreatedType.None
            }
        }
    }
}
