/*
 * Tooth insurance contract to register or cancel. Each call takes its own NTHF parameter object
 * and returns an int.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.ToothInsurance.v1
{
    public interface IInsuranceController
    {
        int Register(NTHFRegisterParameters parameters);
        int Cancel(NTHFCancelParameters parameters);
    }
}
