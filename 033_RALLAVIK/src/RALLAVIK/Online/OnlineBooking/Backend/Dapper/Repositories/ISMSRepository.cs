/*
 * Data-access contract for int-keyed booking SMS messages, scoped per patient: list messages, list
 * scheduled groups, and delete unsent messages.
 */
using System.Collections.Generic;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface ISMSRepository : IRepository<BookingSms, int>
    {
        IEnumerable<BookingSms> GetSMSList(int patientId);
        IEnumerable<BookingSmsGroup> GetScheduledGroups(int patientId);
        /// <summary>
        /// Returns nothing, so callers cannot learn how many messages were removed.
        /// </summary>
        void DeleteUnsentBookingSmss(int patientId);
    }
}
