/*
 * Broadcasts sync progress through one static event. Each helper raises OnSyncStatus with a
 * component, a status type and a message, and does nothing when no handler is attached.
 */
namespace Rallavik.Online.OnlineBooking.Backend
{
    public class SyncStatus
    {
        public enum Component
        {
            Configuration,
            Server,
            DataSynchronization,
            Service,
            /// <summary>
            /// Names the backend service reports its start stages under: the main start, the data
            /// synchronization and the listening port (the server).
            /// </summary>
            Main = Service,
            /// <summary>
            /// The aliases share the underlying values, so a handler receives DataSynchronization
            /// whether Sync or DataSynchronization was passed and cannot tell them apart.
            /// </summary>
            Sync = DataSynchronization,
            Port = Server
        }

        public enum StatusType
        {
            Idle,
            Starting,
            Status,
            Error,
            Finished
        }

        public delegate void SyncStatusUpdate(Component component, StatusType statusType, string message);

        /// <summary>
        /// Static, so handlers attached anywhere in the process receive updates from every caller.
        /// </summary>
        public static event SyncStatusUpdate OnSyncStatus;

        public static void UpdateStatus(Component component, string message)
        {
            if (OnSyncStatus != null)
            {
                OnSyncStatus(component, StatusType.Status, message);
            }
        }

        public static void Start(Component component)
        {
            if (OnSyncStatus != null)
            {
                // Start and Finished send an empty message; only UpdateStatus and Error pass text.
                OnSyncStatus(component, StatusType.Starting, string.Empty);
            }
        }

        public static void Finished(Component component)
        {
            if (OnSyncStatus != null)
            {
                OnSyncStatus(component, StatusType.Finished, string.Empty);
            }
        }

        public static void Error(Component component, string message)
        {
            if (OnSyncStatus != null)
            {
                OnSyncStatus(component, StatusType.Error, message);
            }
        }
    }
}
