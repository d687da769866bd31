/*
 * Lists the journal entries for one patient that carry a tooth number and fall within three Kode
 * ranges, returning them as ToothStatus rows.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.Mouth;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class ToothStatusRepository : RepositoryBase<ToothStatus, int>, IToothStatusRepository
    {
        #region Query

        /// <summary>
        /// Grouping by tooth, code and patient gives one row per tooth and entry type, with
        /// MAX(Dato) as the latest date for that pair. Rows without a tooth number are excluded.
        /// </summary>
        private const string GetTeethQuery =
            @"
            SELECT
                tann AS ToothNumber, 
                MAX(Dato) AS StatusUpdated,
                pid AS PatientId,
                Kode AS JournalEntryType
            FROM 
                journal
            WHERE
                pid = @Id 
                AND 
                    (kode BETWEEN 10000 AND 12999
                    OR
                        Kode BETWEEN 20000 AND 21999
                    OR
                        kode BETWEEN 24000 AND 29999)
                AND
                    tann IS NOT NULL
			GROUP BY
				tann, Kode, pid
            ";

        #endregion

        #region Constructors

        public ToothStatusRepository(IDbContext context) : base(context)
        {
        }

        #endregion

        #region IToothStatusRepository Members

        public IEnumerable<ToothStatus> GetTeethForPatient(int patientId)
        {
            // The parameter is named Id to match @Id in the query.
            return _context.Query<ToothStatus>(GetTeethQuery, new { Id = patientId });
        }

        #endregion
    }
}
