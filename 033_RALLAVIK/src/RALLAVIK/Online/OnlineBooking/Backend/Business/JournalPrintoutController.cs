/*
 * Builds a printable journal for one patient. The personal number in the search criteria is
 * resolved to a patient ID, the repository's matching records are fetched, and each record is
 * wrapped as a printout row.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Collections.Generic;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class JournalPrintoutController : BaseController, IJournalPrintoutController
    {
        public JournalPrintoutController(ConnectionString connectionString) : base(connectionString)
        {
        }

        public JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria searchCriteria)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var patientDac = PatientDACFactory.GetPatientDAC(ConnectionString);
                // An unknown personal number throws NotFoundException naming it, before any
                // journal query runs.
                int? patId = patientDac.GetPatientIdBySsn(searchCriteria.PersonalNumber);
                if (!patId.HasValue)
                {
                    throw new NotFoundException($"The requested patient, '{searchCriteria.PersonalNumber}', could not be found.");
                }

                // The resolved ID is written into the caller's criteria object, which the
                // repository then receives as its filter.
                searchCriteria.CustomerId = patId.Value;

                var repository = RepositoryFactory.CreateJournalPrintoutRepository(context);
                var entries = repository.GetPatientRecords(searchCriteria);
                var rowsToPrint = new List<JournalPrintoutRow>();
                // Rows keep the repository's order; no entries give a printout with an empty row
                // list.
                foreach (var entry in entries)
                {
                    rowsToPrint.Add(new JournalPrintoutRow(entry));
                }
                return new JournalPrintout()
                {
                    RecordEntries = rowsToPrint
                };
            }
        }
    }
}
