// The claim row's PreAssessmentClaimStatus after the V4 pre-assessment sends (TandenFacade.V4.PreAssessmentRequests),
// which mark the sent request: the number the V5 twin (TandenFacade.V5.SubmitAndPreAssessmentRequests) writes there as
// OPUS.Main.PreAssessmentClaimStatusType.Submitted.
namespace OPUS.DataAccess.Dental
{
    public enum PreAssessmentClaimStatus
    {
        WaitingForApproval = OPUS.Main.PreAssessmentClaimStatusType.Submitted
    }
}
