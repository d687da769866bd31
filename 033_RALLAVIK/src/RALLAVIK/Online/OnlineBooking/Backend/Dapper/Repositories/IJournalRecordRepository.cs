using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Collections.Generic;
using Dapper;
using System.Data.Common;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Data access for patient journal entries keyed by int, including fee, free-text and payment
    /// rows.
    /// </summary>
    public interface IJournalRecordRepository : IRepository<JournalEntry, int>
    {
        /// <summary>
        /// Get list of <see cref="JournalEntry"/> treatments done on the provided clinic for the selected patient<br/>
        /// It can be filter by list of treatments as well as the date range.
        /// </summary>
        /// <param name="criteria">The criteria to filter the results.</param>
        /// <returns>The list of <see cref="JournalEntry"/> records.</returns>
        IEnumerable<JournalEntry> GetPatientRecords(JournalSearchCriteria criteria);

        /// <summary>
        /// Get list of <see cref="JournalEntry"/> treatments done on the provided clinic for the selected patient, but
        /// for only a specific tooth.<br/> 
        /// It can be filter by list of treatments as well as the date range.
        /// </summary>
        /// <param name="criteria">The criteria to filter the results.</param>
        /// <param name="tooth">The specific tooth id.</param>
        /// <returns>The list of <see cref="JournalEntry"/> records.</returns>
        IEnumerable<JournalEntry> GetPatientRecordsForTooth(JournalSearchCriteria criteria, int tooth);

        /// <summary>
        /// Adds a journal entry recording an absentee fee for the patient.
        /// </summary>
        void AddAbsenteeFee(JournalEntry record);

        /// <summary>
        /// Adds a free-text entry to the journal of a patient, based on their id, employee id and business id
        /// </summary>
        /// <param name="employeeId">The id of the employee leavin the journal entry.</param>
        /// <param name="businessId">The clinic id of where the journal entry is made.</param>
        /// <param name="patientId">The id of the patient.</param>
        /// <param name="text">The free text itself.</param>
        void AddFreeText(int patientId, int businessId, int employeeId, int belsavelUserId, string text);

        /// <summary>
        /// Finds the journal entry linked to an invoice; the flag sets whether the invoice row
        /// itself is loaded too.
        /// </summary>
        JournalEntry GtalsaNixEntryByInvoiceId(int invoiceId, bool getInvoiceRow);
        /// <summary>
        /// Inserts a payment row in the journal and returns an int result from the insert.
        /// </summary>
        int InsertPaymentJournalRow(JournalEntry entry);

        /// <summary>
        /// Gets patient revenue for specific year
        /// </summary>
        IEnumerable<PatientRevenue> GetPatientRevenue(int year);
    }
}
