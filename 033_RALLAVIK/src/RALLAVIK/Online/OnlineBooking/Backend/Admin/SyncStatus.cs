using Rallavik.Online.OnlineBooking.Backend.Business.DataSync;
namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    /// <summary>
    /// Static status hub. Every handler on the event sees every component's updates, and the
    /// subscribers live as long as the process.
    /// </summary>
    public class SyncStatus
    {

        /// <summary>
        /// Event the occurs when backend is processing data
        /// </summary>
        public static event SyncStatusUpdate OnSyncStatus;

        /// <summary>
        /// Status is being updated
        /// </summary>
        public enum StatusType
        {
            /// <summary>
            /// Not doing anything
            /// </summary>
            Idle,
            /// <summary>
            /// Starting processing
            /// </summary>
            Starting,
            /// <summary>
            /// Is processing data
            /// </summary>
            Status,
            /// <summary>
            /// An error occured
            /// </summary>
            Error,
            /// <summary>
            /// Processing finished with no errors
            /// </summary>
            Finished,
        }

        /// <summary>
        /// Tags each status message with the area of work it belongs to.
        /// </summary>
        public enum Component
        {
            /// <summary>
            /// Synchronize configuration data
            /// </summary>
            Configuration,
            /// <summary>
            /// Synchronizing time data.
            /// </summary>
            Server,
            /// <summary>
            /// Synchronize time data.
            /// </summary>
            DataSynchronization,
            /// <summary>
            /// Status is about syncing the service
            /// </summary>
            Service,
        }

        /// <summary>
        /// Update a description of what is being done.
        /// </summary>
        /// <param name="message">A message</param>
        public static void UpdateStatus(Component component, string message)
        {
            // Each raise checks for null so that calls made with no subscribers are a no-op rather
            // than a NullReferenceException.
            if (OnSyncStatus != null)
                OnSyncStatus(component, StatusType.Status, message);
        }

        /// <summary>
        /// Starts a process of synchronizing with Opus Bas. Used for SuperSaas Synchronization.
        /// </summary>
        public static void Start(Component component)
        {
            // Starting and Finished carry an empty message; only Status and Error carry text.
            if (OnSyncStatus != null)
                OnSyncStatus(component, StatusType.Starting, string.Empty);
        }

        /// <summary>
        /// Ends the process of synchronizing with Opus Bas. Used for SuperSaas Synchronization.
        /// </summary>
        public static void Finished(Component component)
        {
            if (OnSyncStatus != null)
                OnSyncStatus(component, StatusType.Finished, string.Empty);
        }

        public static void Error(Component component, string message)
        {
            if (OnSyncStatus != null)
                OnSyncStatus(component, StatusType.Error, message);
        }
    }
}
