/*
 * Normalises raw values into the Opus* models that ApiHelper turns into payloads. Personal numbers
 * lose their separators and are typed as SSN or D-number, and dates become text. For users, the
 * birth date and sex are derived from digits at fixed positions of an 11-character personal
 * number.
 */
using Rallavik.SFM.Models;
using System;
using System.Linq;

namespace Rallavik.SFM.Helpers
{
    public static class MapperHelper
    {

        public static OpusPatient MapToOpusPatient(

            Guid actorGuid,
            string id,
            string pid,
            bool hasDNumber,
            string firstName,
            string lastName,
            DateTime birthDate,
            byte sex,
            string address1,
            string city,
            string postalCode,
            string phoneHome,
            string phoneMobile,
            string phoneWork,
            bool active
            )
        {
            // Hyphens are removed first. A result that is not exactly 11 characters is replaced by
            // an empty string and stays typed as SSN, so PayloadPatient leaves out the
            // personal-number identifier. Only a number of valid length can become a DNumber, and
            // that choice follows the hasDNumber flag, not the digits.
            pid = pid.Replace("-", "");
            OpusPidType pidType = OpusPidType.SSN;
            if (pid.Length != 11)
            {
                pid = "";
            }
            else if (hasDNumber)
            {
                pidType = OpusPidType.DNumber;
            }

            OpusPatient opusPatient = new OpusPatient
            {
                PidType = pidType,
                Id = id,
                ActorGuid = actorGuid,
                PID = pid,
                FirstName = firstName,
                LastName = lastName,
                BirthDate = birthDate.ToString("yyyy-MM-dd"),
                Sex = sex,
                AddressLine = address1,
                AddressCity = city,
                AddressPostalCode = postalCode,
                TelHome = phoneHome,
                TelMobile = phoneMobile,
                TelWork = phoneWork,
                Active = active
            };

            return opusPatient;
        }

        public static OpusPractitioner MapToOpusPractitioner(

            string id,
            string pid,
            bool hasDNumber,
            string hpr,
            string firstName,
            string lastName,
            bool active,
            DateTime birthDate,
            string qualificationCode,
            string qualificationDisplay,
            string qualificationTitle
            )
        {
            // Unlike MapToOpusPatient, this method only removes hyphens from the personal number.
            // It does not check the length, and the type follows hasDNumber alone.
            OpusPractitioner opusPractitioner = new OpusPractitioner
            {
                PidType = hasDNumber ? OpusPidType.DNumber : OpusPidType.SSN,
                Id = id,
                PID = pid.Replace("-", ""),
                HPR = hpr,
                FirstName = firstName,
                LastName = lastName,
                Active = active,
                BirthDate = birthDate.ToString("yyyy-MM-dd"),
                QualificationCode = qualificationCode,
                QualificationDisplay = qualificationDisplay,
                QualificationTitle = qualificationTitle
            };

            return opusPractitioner;
        }

        public static OpusPerson MapToOpusPerson(

            string id,
            string pid,
            string name,
            bool active,
            bool assistant
            )
        {
            string firstName;
            string lastName;

            // The first space-separated word becomes the first name, and the remaining words,
            // rejoined with single spaces, become the last name. "A B C" gives first "A" and last
            // "B C"; a one-word name gives an empty last name.
            var nameSegments = name.Split(' ').ToList();

            firstName = nameSegments[0].ToString();
            nameSegments.RemoveAt(0);

            lastName = string.Join(" ", nameSegments);

            // A number that is neither empty nor 11 characters is rebuilt from fixed positions:
            // indexes 0-1, 3-4 and 8-9, plus everything from index 11 on. Text laid out as
            // dd.mm.yyyy, a separator and five digits yields day, month, two-digit year and the
            // five digits, 11 characters in all.
            if (pid.Length != 0 && pid.Length != 11)
            {
                string pid1 = pid.Substring(0, 2);
                string pid2 = pid.Substring(3, 2);
                string pid3 = pid.Substring(8, 2);
                string pid4 = "";

                if (pid.Length > 10)
                {
                    pid4 = pid.Substring(11, pid.Length - 11);
                }

                pid = pid1 + pid2 + pid3 + pid4;
            }

            // Birth date and sex come from the possibly rebuilt number. PidType is decided by
            // IsDNumber from the digits, while the patient and practitioner mappers take a flag
            // instead.
            DateTime birthDate = GetPersonBirthDate(pid);

            byte sex = GetPersonSex(pid);

            OpusPerson opusPerson = new OpusPerson
            {
                PidType = IsDNumber(pid) ? OpusPidType.DNumber : OpusPidType.SSN,
                Id = id,
                PID = pid,
                FirstName = firstName,
                LastName = lastName,
                Active = active,
                Assistant = assistant,
                BirthDate = birthDate.ToString("yyyy-MM-dd"),
                Sex = sex,
            };

            return opusPerson;
        }

        public static OpusOrganization MapToOpusOrganization(

            Guid actorGuid,
            string id,
            string organizationNumber,
            string her,
            string sfmId,
            string companyName,
            string phoneNumber,
            string email,
            string address1,
            string city,
            string postalCode,
            string opusVersion,
            DateTime updateTime,
            bool active,
            string partOf,
            string subunitNumber
            )
        {
            // For a sub-unit, the subunit number replaces the organization number. The
            // sub-organization builder then sends it as the organization-number identifier.
            if (!string.IsNullOrEmpty(partOf))
            {
                organizationNumber = subunitNumber;
            }

            OpusOrganization opusOrganization = new OpusOrganization
            {
                Id = id,
                ActorGuid = actorGuid,
                OrganizationNumber = organizationNumber,
                HERId = her,
                SFMId = sfmId,
                CompanyName = companyName,
                PhoneNumber = phoneNumber,
                Email = email,
                AddressLine = address1,
                AddressCity = city,
                AddressPostalCode = postalCode,
                OpusVersion = opusVersion,
                UpdateTime = updateTime.ToString("yyyy-MM-dd'T'HH:mm:ss.ffffffzzz"),
                Active = active,
                PartOf = partOf,
            };

            return opusOrganization;
        }

        static bool IsDNumber(string pid)
        {
            // An 11-character number whose first two digits exceed 40 counts as a D-number: a
            // leading "41" qualifies and "31" does not.
            return pid.Length == 11 && Convert.ToInt16(pid.Substring(0, 2)) > 40;
        }

        static DateTime GetPersonBirthDate(string pid)
        {
            short day = Convert.ToInt16(pid.Substring(0, 2));
            short month = Convert.ToInt16(pid.Substring(2, 2));
            short year = Convert.ToInt16(pid.Substring(4, 2));

            // A day above 40, the same range IsDNumber tests, has 40 subtracted; a month above 80
            // has 80 subtracted.
            if (day > 40)
                day -= 40;

            if (month > 80)
                month -= 80;

            // nb. this will be wrong for people born before 1900
            // however, this assumption has always been "necessary"
            int currentCentury = (DateTime.Now.Year / 100) * 100;
            // The two-digit year is placed in the current century and moved back 100 years if that
            // lands after the current year. Digits 85 give 2085, which is later than the current
            // year, so the result becomes 1985.
            int birthYear = year + currentCentury;
            if (birthYear > DateTime.Now.Year)
                birthYear -= 100;

            return new DateTime(birthYear, month, day);
        }

        static byte GetPersonSex(string pid)
        {
            if (string.IsNullOrEmpty(pid) || pid.Length != 11)
            {
                return 0;
            }
            // The ninth character decides the value: an even digit gives 2 and an odd digit gives
            // 1. Any number that is not 11 characters gives 0.
            return int.Parse(pid[8].ToString()) % 2 == 0 ? (byte)2 : (byte)1;
        }

    }
}
