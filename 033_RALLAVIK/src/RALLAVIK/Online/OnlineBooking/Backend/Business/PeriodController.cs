/*
 * Provides a thin business layer over PeriodDAC for a booking's time periods. Each insert builds a
 * new PeriodDAC and runs in its own read-committed transaction scope, completed only after the DAC
 * call returns, so an insert that throws is not committed. Reading periods uses no scope.
 * Arguments are passed to the DAC unchanged, except that the time-slot overload passes only the
 * slot's clinician id.
 */
using System;
using System.Data;
using System.Transactions;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class PeriodController : BaseController
    {
        public PeriodController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Parameters typed object are handed to the DAC as they are, with no conversion or check
        /// here.
        /// </summary>
        internal void InsertDummyPeriod(object bookingId, int clinicianId, object periodStart, object periodEnd,
                                        object periodDuration)
        {
            var dal = new PeriodDAC(ConnectionString);
            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                dal.InsertDummyPeriod(bookingId, clinicianId, periodStart, periodEnd, periodDuration);
                scope.Complete();
            }
        }


        /// <summary>
        /// Only timeSlot.ClinicianID is used from the slot; the period row and start time go to the
        /// DAC as given.
        /// </summary>
        internal void InsertPeriod(TimeSlot timeSlot, int bookingId, DataRow period, DateTime appointmentStart,
                                   int? periodEmployeeId)
        {
            var dal = new PeriodDAC(ConnectionString);
            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                dal.InsertPeriod(timeSlot.ClinicianID, bookingId, period, appointmentStart, periodEmployeeId);
                scope.Complete();
            }
        }


        /// <summary>
        /// pride is forwarded to the DAC unchanged.
        /// </summary>
        internal void InsertPeriod(int employeeId, int bookingId, DateTime periodStart, DateTime periodEnd,
                                   int? periodEmployeeId, int pride)
        {
            var dal = new PeriodDAC(ConnectionString);
            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                dal.InsertPeriod(employeeId, bookingId, periodStart, periodEnd, periodEmployeeId, pride);
                scope.Complete();
            }
        }


        /// <summary>
        /// Returns the DAC's DataSet directly, without a transaction scope.
        /// </summary>
        internal DataSet GetPeriodForBooking(int bookingId)
        {
            var dal = new PeriodDAC(ConnectionString);
            return dal.GetPeriodsForBooking(bookingId);
        }
    }
}
