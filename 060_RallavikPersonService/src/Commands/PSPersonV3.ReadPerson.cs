/*
 * Builds a PSPerson from one dynamic person object, part by part, reading a part's fields only
 * when the part is present. The order matters: the address protection decides whether the
 * residential address is passed on, and the parent numbers from the family relations decide which
 * responsible persons count as others.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.PersonService.Commands
{
    public static partial class PSPersonV3
    {
        /// <summary>
        /// Maps one person object of a v3 reply (the information parts that GetUrl asks for) to a
        /// PSPerson. A protected address (level 2 or 3) is not copied.
        /// </summary>
        public static PSPerson JsonToPSPerson(dynamic json, ApiAccessType apiAccessType)
        {
            var person = new PSPerson();
            person.SSN = Convert.ToString(json["nin"]);
            // A D-number has 40 added to the day of birth, so it starts with 4 to 7.
            person.HasDnumber = !string.IsNullOrEmpty(person.SSN) && person.SSN[0] >= '4' && person.SSN[0] <= '7';

            dynamic name = json["name"];
            if (name != null)
            {
                person.FirstName = FirstLetterUpperCase(name["givenName"]);
                person.MiddleName = FirstLetterUpperCase(name["middleName"]);
                person.LastName = FirstLetterUpperCase(name["familyName"]);
            }

            dynamic birth = json["birth"];
            // An empty or missing birth date leaves BirthDate at its default instead of letting
            // Convert.ToDateTime fail.
            if (birth != null && !string.IsNullOrEmpty(Convert.ToString(birth["birthDate"])))
            {
                person.BirthDate = Convert.ToDateTime(birth["birthDate"]);
            }

            dynamic protection = json["addressProtection"];
            if (protection != null && !string.IsNullOrEmpty(Convert.ToString(protection["protectionLevel"])))
            {
                // Enum.Parse ignores case and accepts a member name or its number as text; other
                // text throws out of this method. The parsed member is stored as its byte value.
                person.AddressProtection = (byte)(AddressConfidentiality)Enum.Parse(typeof(AddressConfidentiality), Convert.ToString(protection["protectionLevel"]), true);
            }

            // For a protected address GetAddress gets null instead of the residential address, so
            // none of that address reaches the person; the outputs still overwrite all six address
            // fields.
            GetAddress(HasProtectedAddress(person.AddressProtection) ? null : json["residentialAddress"],
                out string address1, out string city, out string postalCode, out string municipalityNumber,
                out string schoolDistrict, out int? basicStatisticalUnit);
            person.Address1 = address1;
            person.City = city;
            person.PostalCode = postalCode;
            person.MunicipalityNumber = municipalityNumber;
            person.SchoolDistrict = schoolDistrict;
            person.BasicStatisticalUnit = basicStatisticalUnit;

            if (json["familyRelations"] != null)
            {
                // Only the Mother, Father and CoMother roles are kept; other roles are skipped,
                // and a second relation with the same role replaces the first.
                foreach (dynamic relation in json["familyRelations"])
                {
                    string role = Convert.ToString(relation["relatedPersonRole"]);
                    string nin = Convert.ToString(relation["relatedPersonNin"]);
                    if (role == "Mother") person.MotherSSN = nin;
                    else if (role == "Father") person.FatherSSN = nin;
                    else if (role == "CoMother") person.CoMotherSSN = nin;
                }
            }

            // Every responsibility type goes into the list, the parents' too, so
            // GetResponsibilityType sees all of them; without the part it gets an empty list.
            var responsibilityTypes = new List<string>();
            if (json["parentalResponsibility"] != null)
            {
                foreach (dynamic responsibility in json["parentalResponsibility"])
                {
                    string type = Convert.ToString(responsibility["responsibilityType"]);
                    string nin = Convert.ToString(responsibility["responsibleNin"]);
                    responsibilityTypes.Add(type);
                    // Compares against the parent numbers found above, so the family relations
                    // must be read first; an empty number is never added.
                    if (!string.IsNullOrEmpty(nin) && nin != person.MotherSSN && nin != person.FatherSSN && nin != person.CoMotherSSN)
                    {
                        person.OtherResponsibleSSNs.Add(nin);
                    }
                }
            }
            person.ParentalResponsibilityType = GetResponsibilityType(responsibilityTypes);

            dynamic contact = json["commonContactRegisterInformation"];
            person.HasCCRInfo = person.HasCommonContactRegisterInformation = contact != null;
            if (contact != null)
            {
                person.Email = Convert.ToString(contact["email"]);
                person.PhoneNumber = Convert.ToString(contact["mobilePhone"]);
                person.Reservation = Convert.ToString(contact["reservation"]);
            }

            // Only the first citizenship is read, so with two entries the second is dropped; a
            // missing or empty list leaves HasCitizenship false.
            dynamic citizenship = json["citizenship"] != null && json["citizenship"].HasValues ? json["citizenship"][0] : null;
            person.HasCitizenship = citizenship != null;
            if (citizenship != null)
            {
                person.CountryCode = Convert.ToString(citizenship["countryCode"]);
                person.CitizenshipValidFrom = ToDate(citizenship["validFrom"]);
                person.CitizenshipValidTo = ToDate(citizenship["validTo"]);
            }

            dynamic permit = json["residencePermit"];
            // Unlike the contact part, a permit object with no values counts as no permit.
            person.HasResidencePermit = permit != null && permit.HasValues;
            if (person.HasResidencePermit)
            {
                person.ResidencePermitType = Convert.ToString(permit["permitType"]);
                person.ResidencePermitValidFrom = ToDate(permit["validFrom"]);
                person.ResidencePermitValidTo = ToDate(permit["validTo"]);
            }

            return person;
        }

        /// <summary>
        /// Gives null for a missing or blank value; any other value goes to Convert.ToDateTime,
        /// which throws when it is no date.
        /// </summary>
        private static DateTime? ToDate(object data)
        {
            var text = Convert.ToString(data);
            return string.IsNullOrEmpty(text) ? null : Convert.ToDateTime(data);
        }
    }
}
