using System.ServiceProcess;

namespace Rallavik.Service
{
    /// <summary>
    /// The service controller status
    /// </summary>
    public enum ServiceControllerStatusEx
    {
        /// <summary>
        /// The service has been stopped
        /// </summary>
        Stopped = ServiceControllerStatus.Stopped,

        /// <summary>
        /// the service has not been installed
        /// </summary>
        NotInstalled = 0,

        /// <summary>
        /// A start command has been send, but the service is not started yet.
        /// </summary>
        StartPending = ServiceControllerStatus.StartPending,

        /// <summary>
        /// A stop command has been sent, but the service is not stopped yet.
        /// </summary>
        StopPending = ServiceControllerStatus.StopPending,

        /// <summary>
        /// The service is running
        /// </summary>
        Running = ServiceControllerStatus.Running,

        /// <summary>
        /// A continue command has been sent, but the service is not continued yet.
        /// </summary>
        ContinuePending = ServiceControllerStatus.ContinuePending,

        /// <summary>
        /// A pause command has been sent, but the service is not paused yet.
        /// </summary>
        PausePending = ServiceControllerStatus.PausePending,

        /// <summary>
        /// The service is paused
        /// </summary>
        Paused = ServiceControllerStatus.Paused
    }
}
