/*
 * Builds a journal printout row from an NTHF record, adding the clinician's insurance id, a record
 * group chosen for the given culture and a short code for the share type.
 */
using System;
using Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class NTHFPrintoutRow : JournalPrintoutRow
    {
        /// <summary>
        /// Values are sparse (3, 4, 5, 7, 9, 11, 12, then 14 to 29), so numbers in the gaps have no
        /// code.
        /// </summary>
        public enum NorwegianShareTypeDescription
        {
            M = 3,
            Y = 4,
            K = 5,
            Ba = 7,
            Pr = 9,
            Ps = 11,
            Sa = 12,
            Ib = 14,
            Km = 15,
            Tf = 16,
            Lg = 17,
            Bf = 18,
            At = 19,
            Hy = 20,
            Al = 21,
            Tu = 22,
            Tr = 23,
            Sn = 24,
            Ty = 25,
            Rl = 26,
            Tk = 27,
            Un = 28,
            Ta = 29

        }
        public string ClinicianInsuranceId { get; }

        public NTHFPrintoutRow(NTHFRecordRow record, string culture) : base(record)
        {
            ClinicianInsuranceId = record.ClinicianInsuranceId;
            RecordGroup = new JournalGroupStrategyFactory(culture).Execute(record.RecordEntryType);
            // This runs after base(record), so ShareType is read as it stands once the base
            // constructor has finished.
            ShareTypeDescription =  GetNorwegianShareTypeDescritption(ShareType);
        }

        /// <summary>
        /// Turns a numeric string into the enum member's name: "9" gives "Pr", while "6" (not
        /// defined) or "abc" (not a number) give an empty string.
        /// </summary>
        private string GetNorwegianShareTypeDescritption(string shareType)
        {
            if (!Int32.TryParse(shareType, out int temp))
            {
                return "";
            }

            if (!Enum.IsDefined(typeof(NorwegianShareTypeDescription), temp))
            {
                return "";
            }

            return ((NorwegianShareTypeDescription)temp).ToString();
        }
    }
}
