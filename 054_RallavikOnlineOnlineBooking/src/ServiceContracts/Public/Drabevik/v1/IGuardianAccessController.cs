/*
 * Drabevik contract that sets guardian access from a GuardianAccess model, returning an int.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Drabevik.v1
{
    public interface IGuardianAccessController
    {
        int SetGuardianAccess(GuardianAccess model);
    }
}
