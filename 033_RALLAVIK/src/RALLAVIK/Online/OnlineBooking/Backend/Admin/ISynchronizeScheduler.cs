/*
 * Declares a disposable scheduler that syncs either every database or one database chosen by Guid,
 * with syncOnlyScheduled defaulting to false. It also declares the SyncStatusUpdate delegate,
 * which reports a component, a status type and a message.
 */
using System;
using Rallavik.Online.Infrastructure.Collections;
using Rallavik.Online.Infrastructure.Cryptography;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Admin;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public delegate void SyncStatusUpdate(SyncStatus.Component component, SyncStatus.StatusType statusType, string message);

    public interface ISynchronizeScheduler : IDisposable
    {
        void SyncAll(bool syncOnlyScheduled = false);

        void Sync(Guid opusdatabaseID);
    }
}
