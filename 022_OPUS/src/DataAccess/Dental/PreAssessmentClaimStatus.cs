// Written from its caller (TandenFacade.13's V4 pre-assessment sends, which mark the sent request): the claim row's
// PreAssessmentClaimStatus after the send, the number the V5 twin (TandenFacade.17) writes there as
// OPUS.Main.PreAssessmentClaimStatusType.Submitted.
namespace OPUS.DataAccess.Dental
{
    public enum PreAssessmentClaimStatus
    {
        WaitingForApproval = OPUS.Main.PreAssessmentClaimStatusType.Submitted
    }
}
