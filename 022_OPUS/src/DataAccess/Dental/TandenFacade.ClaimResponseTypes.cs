// The claim statuses AddClaimResponseRow_V7 (TandenFacade.V7.SubmitClaimResponse.cs) writes into
// ClaimResponse.ClaimStatus, with the numbers its V6 twin (TandenFacade.V6.ClaimResponsesAndPreAssessmentRequests.cs) writes there: 1 approved,
// 2 when FK lists failed reimbursements.
namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade
    {
        private enum claimResponseTypes
        {
            Paid = 1,
            ReimbursementFailed = 2
        }
    }
}
