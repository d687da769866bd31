// For DataFilter and PersonHandler: the register status, the guardians a child's parental
// responsibility names, the municipality code, and the Base64Url of the DPoP proof (060's TokenHelper).
using System.Collections.Generic;
using System.Linq;
using Rallavik.Privilix.Models;

namespace Rallavik.Privilix.Helpers
{
    public static class RegistrationStatus
    {
        // Deceased is 5, as 032's PRIVILIXImportUI and PatientUIBase read the register status; no file gives the
        // others: 0 (none read) counts as active, inactive the next free number.
        public enum Status
        {
            Active = 0,
            Inactive = 1,
            Deceased = 5
        }
    }

    public static class ParentalResponsibilityHelper
    {
        /// <summary>
        /// The guardians by the child's responsibility type (PSPersonV3's codes: 1 joint, 3 father, 4 mother,
        /// 5 co-mother, 6 other; 0 and 2 none or unknown give every parent known), then the other responsible persons;
        /// each once, none empty.
        /// </summary>
        public static IEnumerable<string> GetGuardianSsns(ParentInfo info)
        {
            var ssns = new List<string>();
            switch (info.ParentalResponsibilityType)
            {
                case 1: ssns.AddRange(new[] { info.MotherSSN, info.FatherSSN, info.CoMotherSSN }); break;
                case 3: ssns.Add(info.FatherSSN); break;
                case 4: ssns.Add(info.MotherSSN); break;
                case 5: ssns.Add(info.CoMotherSSN); break;
                case 6: break;
                default: ssns.AddRange(new[] { info.MotherSSN, info.FatherSSN, info.CoMotherSSN }); break;
            }
            ssns.AddRange(info.OtherResponsibleSSNs);
            return ssns.Where(s => !string.IsNullOrEmpty(s)).Distinct();
        }
    }

    public static class AddressHelper
    {
        /// <summary>The four-digit municipality code; none ("" or "0000") gives null.</summary>
        public static string GetMunicipalityCode(string municipalityNumber)
        {
            string code = (municipalityNumber ?? "").Trim().PadLeft(4, '0');
            return code == "0000" ? null : code;
        }
    }

    public static class TokenHelper
    {
        public static string Base64UrlEncode(byte[] arg)
        {
            return Rallavik.PersonService.Helpers.TokenHelper.Base64UrlEncode(arg);
        }
    }
}
