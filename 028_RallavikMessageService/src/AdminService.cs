/*
 * Implements the IServiceAdmin contract with a single Ping operation, whose only effect is an
 * informational log entry showing the service responds.
 */
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.ServiceContracts;
using System.ServiceModel;

namespace Rallavik.MessageService {
    public class AdminService : IServiceAdmin {
        private static readonly ServiceLogger<AdminService> _logger = new ServiceLogger<AdminService>();

        public void Ping() {
            _logger.Info("Ping called. Service is alive.");
        }
    } 
}
