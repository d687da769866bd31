/*
 * Callback signature reporting a sync component's status type with a message.
 */
using Rallavik.Online.OnlineBooking.Backend.Helpers;

namespace Rallavik.Online.OnlineBooking.Backend
{
	public delegate void SyncStatusUpdate(SyncStatus.Component component, SyncStatus.StatusType statusType, string message);
}
