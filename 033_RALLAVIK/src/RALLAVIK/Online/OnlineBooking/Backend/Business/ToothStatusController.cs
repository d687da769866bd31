/*
 * Reads a patient's dental status and the treatment history of one tooth. GetCurrentStatus pairs
 * each permanent tooth number with its primary counterpart (11 with 51, and so on) and picks the
 * most recently updated record in each pair. It then moves that record's number between the pair
 * members according to the entry type and derives a status from the journal entry type.
 * GetTreatmentsForTooth reads the journal entries for one tooth and wraps each as a printout row.
 * Both look the patient up by personal number and throw KeyNotFoundException when none is found.
 */
using Dapper.FluentMap;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class ToothStatusController : BaseController, IToothStatusController
    {
        public ToothStatusController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        // Get last tooth codes for Tandstatus
        public IEnumerable<ToothStatus> GetCurrentStatus(PersonalIdentification identification)
        {
            using (SqlConnection conn = new SqlConnection(this.ConnectionString.ToString()))
            using (DbContext context = new DbContext(conn))
            {
                IPatientRepository patientRepo = RepositoryFactory.CreatePatientRepository(context);
                IToothStatusRepository toothRepo = RepositoryFactory.CreateToothStatusRepository(context);

                //Get patient
                Patient patient = patientRepo.FindBySSN(identification);
                if (patient == null)
                {
                    throw new KeyNotFoundException("Patient not found.");
                }
                // Get paired teeth
                var pairs = GetPairs();

                // Get teeth for treatment/missing
                var teeth = toothRepo.GetTeethForPatient(patient.Id);

                var tooths = new List<ToothStatus>();
                foreach (var tooth in teeth)
                {
                    // FirstOrDefault gives null when the tooth number belongs to no pair. A null
                    // second member never equals an int, so 16 matches only on its first member.
                    var pair = pairs.Where(x => x.Item1 == tooth.ToothNumber || x.Item2 == tooth.ToothNumber).FirstOrDefault();
                    // Contains is false for a null pair and for a pair already removed. Once a
                    // pair has been handled, its other tooth adds nothing, so each pair yields at
                    // most one status.
                    if (pairs.Contains(pair))
                    {
                        // Get last updated teeth info
                        var db = teeth.Where(x => x.ToothNumber == pair.Item1 || x.ToothNumber == pair.Item2).OrderByDescending(y => y.StatusUpdated).FirstOrDefault();
                        // Set tooth info
                        var ts = new ToothStatus { StatusUpdated = db.StatusUpdated };
                        var toothNumber = SetToothNumber(db);
                        ts.ToothNumber = toothNumber;
                        // SetToothStatus also writes the computed number back onto db's
                        // ToothNumber.
                        ts.Status = SetToothStatus(db, ts.ToothNumber , tooth.ToothNumber);
                        if(ts.Status == ToothStatusEnum.Missing)
                        {
                            // A missing tooth is reported under the pair's first number, so a
                            // missing 51 shows as 11.
                            ts.ToothNumber = ts.ToothNumber == pair.Item2 ? pair.Item1 : pair.Item1;
                        }
                        tooths.Add(ts);
                        pairs.Remove(pair);
                    }
                }
                    // Sorted by tooth number; a pair with no record for either member does not
                    // appear.
                    return tooths.OrderBy(x=>x.ToothNumber);
            }
        }

      

        //Get treatments for a specific tooth
        public ToothTreatments GetTreatmentsForTooth(PersonalIdentification identification, int toothNumber)
        {
            using (SqlConnection conn = new SqlConnection(this.ConnectionString.ToString()))
            using (DbContext context = new DbContext(conn))
            {
                IPatientRepository patientRepo = RepositoryFactory.CreatePatientRepository(context);
                IJournalRecordRepository journalRepo = RepositoryFactory.CreateJournalPrintoutRepository(context);
                Patient patient = patientRepo.FindBySSN(identification);
                if (patient == null)
                {
                    throw new KeyNotFoundException("Patient not found.");
                }

                JournalSearchCriteria criteria = new JournalSearchCriteria(patient.Id);
                IEnumerable<JournalEntry> journals = journalRepo.GetPatientRecordsForTooth(criteria, toothNumber);
                List<JournalPrintoutRow> prints = new List<JournalPrintoutRow>();
                // Rows keep the order in which the repository returns the entries.
                foreach (JournalEntry entry in journals)
                {
                    prints.Add(new JournalPrintoutRow(entry));
                }

                return new ToothTreatments
                {
                    Treatments = prints
                };
            }
        }

        /// <summary>
        /// Holds 32 pairs, eight per quadrant; positions 6 to 8 of each quadrant have no second
        /// member.
        /// </summary>
        private List<Tuple<int, int?>> GetPairs()
        {
            var pairs = new List<Tuple<int, int?>>
            {
                new Tuple<int, int?>(11, 51),
                new Tuple<int, int?>(12, 52),
                new Tuple<int, int?>(13, 53),
                new Tuple<int, int?>(14, 54),
                new Tuple<int, int?>(15, 55),
                new Tuple<int, int?>(16, null),
                new Tuple<int, int?>(17, null),
                new Tuple<int, int?>(18, null),
                new Tuple<int, int?>(21, 61),
                new Tuple<int, int?>(22, 62),
                new Tuple<int, int?>(23, 63),
                new Tuple<int, int?>(24, 64),
                new Tuple<int, int?>(25, 65),
                new Tuple<int, int?>(26, null),
                new Tuple<int, int?>(27, null),
                new Tuple<int, int?>(28, null),
                new Tuple<int, int?>(31, 71),
                new Tuple<int, int?>(32, 72),
                new Tuple<int, int?>(33, 73),
                new Tuple<int, int?>(34, 74),
                new Tuple<int, int?>(35, 75),
                new Tuple<int, int?>(36, null),
                new Tuple<int, int?>(37, null),
                new Tuple<int, int?>(38, null),
                new Tuple<int, int?>(41, 81),
                new Tuple<int, int?>(42, 82),
                new Tuple<int, int?>(43, 83),
                new Tuple<int, int?>(44, 84),
                new Tuple<int, int?>(45, 85),
                new Tuple<int, int?>(46, null),
                new Tuple<int, int?>(47, null),
                new Tuple<int, int?>(48, null),
            };
            return pairs;
        }

        private ToothStatusEnum SetToothStatus(ToothStatus tooth , int actualToothNumber, int originalToothNumber)
        {
            tooth.ToothNumber = actualToothNumber;
            var journalType = tooth.JournalEntryType;
            // Kept when the entry type is neither in a treatment range nor one of the missing
            // codes.
            ToothStatusEnum status = ToothStatusEnum.Treated;
            // Check db status
            if(CheckEntryTypeForTreatment(journalType))
            {
                status = ToothStatusEnum.HasTreatment;
            }
           
            // If treated before 2000 there is a missingprimaryteeth entry in the db.
            status = CheckIfStatusIsMissing(status, journalType);

            return status;
        }

        private ToothStatusEnum CheckIfStatusIsMissing(ToothStatusEnum status, int entryType)
        {
            if(entryType == 10300 || entryType == 28000)
            {
                return ToothStatusEnum.Missing;
            }
            else
            {
                return status;
            }
        }

        private bool CheckEntryTypeForTreatment(int journalEntryType)
        {
            // 20000-21999 = Examinations, can be anything
            // 24000-29999 = treatments
            // These are the only ones marked with all teeth so can safely fall back on it
            return (journalEntryType > 19999 && journalEntryType < 22000) || (journalEntryType > 23999 && journalEntryType < 30000);
        }

        /// <summary>
        /// Moves the number between pair members by 40. Type 10100 on a primary tooth maps it down
        /// (51 becomes 11), and type 10200 on a permanent tooth maps it up (11 becomes 51); any
        /// other combination keeps the number.
        /// </summary>
        private int SetToothNumber(ToothStatus tooth)
        {
            var isPrimaryTooth = IsPrimaryTooth(tooth.ToothNumber);
            if (tooth.JournalEntryType == 10100 && isPrimaryTooth)
            {
                return tooth.ToothNumber - 40;
            }
            else if (!isPrimaryTooth && tooth.JournalEntryType == 10200)
            {
                return tooth.ToothNumber + 40;
            }
            else
            {
                return tooth.ToothNumber;
            }
        }

        private bool IsPrimaryTooth(int tooth)
        {
            // The same twenty numbers that appear as second members in GetPairs.
            var primaryTeeth = new int[] { 51, 52, 53, 54, 55, 61, 62, 63, 64, 65, 71, 72, 73, 74, 75, 81, 82, 83, 84, 85};
            return (primaryTeeth.Contains(tooth));
        }
    }
}
