// The register layer's person and announcement rules (PrivilixData, DataFilter, PSPersonV3).
using System;
using System.Data;
using System.Linq;
using OPUS.Data.Main;
using OPUS.Main;
using Rallavik.Privilix.Commands;

namespace Rallavik.Privilix.Helpers
{
    public static class Functions
    {
        /// <summary>The program's patients (SSN, RespBusiness_ID, BirthDate, FirstName, LastName), read before a sync.</summary>
        public static DataSet OpusPatientsData;

        /// <summary>The age group of the PRIVILIXService settings (AllAges, MinAge, MaxAge; see ReadSettings).</summary>
        public static bool AllAges = true;
        public static short MinAge;
        public static short MaxAge;

        /// <summary>Takes the age group from the PRIVILIXService row (022's UpdatePRIVILIXService writes it).</summary>
        public static void ReadSettings(DataRow privilixService)
        {
            AllAges = Convert.ToBoolean(privilixService["AllAges"]);
            MinAge = Convert.ToInt16(privilixService["MinAge"]);
            MaxAge = Convert.ToInt16(privilixService["MaxAge"]);
        }

        public static int GetAge(DateTime birthDate)
        {
            int age = DateTime.Now.Year - birthDate.Year;
            return birthDate.AddYears(age) > DateTime.Now.Date ? age - 1 : age;
        }

        public static bool IsPersonInAgeGroup(DateTime birthDate)
        {
            int age = GetAge(birthDate);
            return AllAges || (age >= MinAge && age <= MaxAge);
        }

        public static bool IsPatientAdult(DateTime birthDate)
        {
            return OPUS.General.Functions.IsAdult(birthDate, OpusCountry.Norway);
        }

        public static string NullToString(string value)
        {
            return value ?? string.Empty;
        }

        /// <summary>Given and middle name.</summary>
        public static string GetFirstName(PSPerson person)
        {
            return (NullToString(person.FirstName) + " " + NullToString(person.MiddleName)).Trim();
        }

        public static string GetDisplayName(PSPerson person)
        {
            return (GetFirstName(person) + " " + NullToString(person.LastName)).Trim();
        }

        public static bool HasProtectedAddress(byte addressProtection)
        {
            return OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(addressProtection);
        }

        /// <summary>A D-number has 40 added to the day of birth (first digit 4 to 7).</summary>
        public static bool HasDNumber(string ssn)
        {
            return !string.IsNullOrEmpty(ssn) && ssn.Length == 11 && ssn[0] >= '4' && ssn[0] <= '7';
        }

        /// <summary>A synthetic test number has 80 added to the month of birth.</summary>
        public static bool HasTestNumber(string ssn)
        {
            return MonthDigits(ssn) >= 81 && MonthDigits(ssn) <= 92;
        }

        /// <summary>A test number of the other kind has 65 added to the month of birth.</summary>
        public static bool HasTestNumber65(string ssn)
        {
            return MonthDigits(ssn) >= 66 && MonthDigits(ssn) <= 77;
        }

        private static int MonthDigits(string ssn)
        {
            int month;
            return !string.IsNullOrEmpty(ssn) && ssn.Length == 11 && int.TryParse(ssn.Substring(2, 2), out month) ? month : 0;
        }

        /// <summary>The announcement's identity number is a patient's.</summary>
        public static bool IsOpusPatient(dsAnnouncement.AnnouncementRow row)
        {
            return OpusPatientsData.Tables[0].AsEnumerable().Any(p => p["SSN"].ToString() == row.PersonalNo);
        }

        /// <summary>A patient with the announcement's birth date and name but another identity number.</summary>
        public static bool IsPossibleOpusPatient(dsAnnouncement.AnnouncementRow row)
        {
            return OpusPatientsData.Tables[0].AsEnumerable().Any(p =>
                p["BirthDate"] != DBNull.Value && Convert.ToDateTime(p["BirthDate"]).Date == row.BirthDate.Date
                && string.Equals(p["FirstName"].ToString().Trim(), row.FirstName.Trim(), StringComparison.CurrentCultureIgnoreCase)
                && string.Equals(p["LastName"].ToString().Trim(), row.LastName.Trim(), StringComparison.CurrentCultureIgnoreCase));
        }
    }
}
