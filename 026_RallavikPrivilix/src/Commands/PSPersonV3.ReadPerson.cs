// One person of a register reply read into Privilix's PSPerson (for Response; the address through GetAddress). The
// fields both parts' PSPerson hold are read by 060's mapping (the same v3 reply); Privilix adds its own address reading,
// the guardianships and the death status.
using System;
using Rallavik.PersonService;
using Rallavik.Privilix.Helpers;

namespace Rallavik.Privilix.Commands
{
    public static partial class PSPersonV3
    {
        public static PSPerson JsonToPSPerson(dynamic json, ApiAccessType apiAccessType)
        {
            Rallavik.PersonService.Commands.PSPerson read = Rallavik.PersonService.Commands.PSPersonV3.JsonToPSPerson(json, apiAccessType);
            var person = new PSPerson();
            foreach (var field in typeof(Rallavik.PersonService.Commands.PSPerson).GetFields())
                typeof(PSPerson).GetField(field.Name).SetValue(person, field.GetValue(read));

            // A protected address (level 2 or 3) is not read.
            GetAddress(Functions.HasProtectedAddress(person.AddressProtection) ? null : json["residentialAddress"],
                out string address1, out string city, out string postalCode, out string municipalityNumber,
                out string schoolDistrict, out int? basicStatisticalUnit);
            person.Address1 = address1;
            person.City = city;
            person.PostalCode = postalCode;
            person.MunicipalityNumber = municipalityNumber;
            person.SchoolDistrict = schoolDistrict;
            person.BasicStatisticalUnit = basicStatisticalUnit;

            person.Guardianships = ParseGuardianship(json);

            var death = json["death"] as Newtonsoft.Json.Linq.JToken;
            if (death != null && death.HasValues)
            {
                person.RegStatus = (int)RegistrationStatus.Status.Deceased;
                string deathDate = Convert.ToString(death["deathDate"]);
                person.DateStatus = string.IsNullOrEmpty(deathDate) ? null : Convert.ToDateTime(deathDate);
            }
            return person;
        }

        /// <summary>The school district as four digits (5 gives "0005"); none gives "0000".</summary>
        private static string GetSchoolDistrict(object data)
        {
            int? schoolDistrict = null;
            if (data != null && !String.IsNullOrEmpty(data.ToString()))
                schoolDistrict = Convert.ToInt32(data);
            return schoolDistrict.ToString().PadLeft(4, '0');
        }
    }
}
