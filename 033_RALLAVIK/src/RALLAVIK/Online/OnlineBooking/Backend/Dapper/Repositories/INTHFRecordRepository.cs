/*
 * Data-access contract for int-keyed NTHF record rows. It adds a patient record search driven by
 * an NTHFJournalSearchCriteria.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Collections.Generic;
using System.Data.Common;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface INTHFRecordRepository : IRepository<NTHFRecordRow, int>
    {

        IEnumerable<NTHFRecordRow> GetPatientRecords(NTHFJournalSearchCriteria criteria);
    }
}
