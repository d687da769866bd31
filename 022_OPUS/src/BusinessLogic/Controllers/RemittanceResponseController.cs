// Written from its callers (Facade.RemittanceResponse, the message service, the response window):
// the controller of the remittance responses; Swedish responses follow the Swedish remittance rules.
namespace OPUS.BusinessLogic.Controllers
{
    public class RemittanceResponseController
    {
        private readonly bool _isSwedishRemittance;

        public RemittanceResponseController(bool isSwedishRemittance)
        {
            _isSwedishRemittance = isSwedishRemittance;
        }
    }
}
