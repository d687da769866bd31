/*
 * Wraps a ServiceHelper so that the client can show the local service and control it. Each control
 * action calls the helper and then reads the status again, so the shown status follows the action.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Helpers;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// The local background service as the client shows it, over 033's ServiceHelper.
    /// </summary>
    public class ServiceEntity : ObservableObject
    {
        private readonly ServiceHelper _serviceHelper;

        public ServiceEntity(ServiceHelper serviceHelper)
        {
            _serviceHelper = serviceHelper;
        }

        public string Name => _serviceHelper.ServiceName;
        public ServiceControllerStatusEx ServiceStatus => _serviceHelper.ServiceStatus;
        public bool IsInstalled => _serviceHelper.IsServiceInstalled;
        public bool IsRunning => _serviceHelper.IsServiceRunning;

        /// <summary>
        /// Announces only ServiceStatus; bindings to IsInstalled or IsRunning get no change
        /// notification from this call.
        /// </summary>
        public void RefreshState()
        {
            _serviceHelper.RefreshServiceStatus();
            RaisePropertyChanged(nameof(ServiceStatus));
        }

        /// <summary>
        /// If the helper throws, RefreshState is skipped, and the status shown stays as it was
        /// before the call.
        /// </summary>
        public void StartService()
        {
            _serviceHelper.StartService();
            RefreshState();
        }

        public void Install()
        {
            _serviceHelper.InstallService();
            RefreshState();
        }

        public void Uninstall()
        {
            _serviceHelper.UninstallService();
            RefreshState();
        }

        public void StopService()
        {
            _serviceHelper.StopService();
            RefreshState();
        }
    }
}
