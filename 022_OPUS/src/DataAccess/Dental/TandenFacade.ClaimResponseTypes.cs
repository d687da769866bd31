// Written (stood nowhere): the claim statuses AddClaimResponseRow_V7 (TandenFacade.2.SubmitClaimResponse.cs) writes
// into ClaimResponse.ClaimStatus, with the numbers its V6 twin (TandenFacade.24.cs) writes there: 1 approved,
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
