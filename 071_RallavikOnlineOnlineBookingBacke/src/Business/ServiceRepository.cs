using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Service;
using System;
using System.Collections.ObjectModel;
using BELSAVEL.DesktopApplication.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    /// <summary>
    /// Exposes a single entry for the local background service of the configured account.
    /// </summary>
    public class ServiceRepository : IServiceRepository
    {

        #region Private variables
        private ObservableCollection<ServiceEntity> _ServiceEntities;
        private ServiceEntity _service;

        #endregion
        #region Constructors
        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceRepository"/> class.
        /// </summary>
        public ServiceRepository()
        {
            //get account guid
            ConfigurationHandler handler = new ConfigurationHandler();
            // Configuration is read once at construction; a later change to the account number is
            // not picked up.
            handler.LoadConfiguration();
            Guid accId = handler.ServiceConfiguration.AccountNumber;
            // The service is located by name, formed as "RallavikOnline " followed by the account
            // GUID (the name the service's ProjectInstaller installs it under).
            string serviceName = "RallavikOnline " + accId.ToString();
            _ServiceEntities = new ObservableCollection<ServiceEntity>();
            _service = new ServiceEntity(BackendServiceSupport.GetServiceHelper(serviceName));
            _ServiceEntities.Add(_service);
        }
        #endregion
        /// <summary>
        /// Gets the service list.
        /// </summary>
        /// <returns></returns>
        public ObservableCollection<ServiceEntity> GetServiceList()
        {
            return _ServiceEntities;
        }
    }
}
