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

        /// <summary>
        /// The receiving treater is known when the response carries an employee (as RemittanceController checks it).
        /// </summary>
        public bool CheckReceiverEmployeeExists(Entities.ExternalMessage message)
        {
            return message.Employee_ID != 0;
        }

        /// <summary>
        /// The receiving department is known when the response carries a business.
        /// </summary>
        public bool CheckReceiverCompanyExists(Entities.ExternalMessage message)
        {
            return message.Business_ID > 0;
        }
    }
}
