// Written (stood nowhere): the claim statuses AddClaimResponseRow_V7 (TandenFacade.2.SubmitClaimResponse.cs) writes
// into ClaimResponse.ClaimStatus, with the numbers its V6 twin (TandenFacade.24.cs) writes there: 1 approved,
// 2 when FK lists failed reimbursements. GetFKResponseResultType_V5 (stood only in another version's form with
// names of another FKResponseResultType) is the twin of its neighbour _V6 (TandenFacade.26.cs).
namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade
    {
        private enum claimResponseTypes
        {
            Paid = 1,
            ReimbursementFailed = 2
        }

        private short GetFKResponseResultType_V5(string s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return 1;
                case "D":
                case "2":
                    return 2;
                case "3":
                    return 3;
                case "P":
                    return 5;
                case "M":
                    return 4;
                case "S":
                    return 6;
                case "L":
                    return 9;
                default:
                    return 0;
            }
        }
    }
}
