/*
 * Data holder for one person record; lists of these are collected into Response.Persons when a
 * person response is parsed.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.PersonService.Commands
{
    public class PSPerson
    {
        public string FirstName;
        public string MiddleName;
        public string LastName;
        public string SSN;
        /// <summary>
        /// Being a non-nullable DateTime, this stays DateTime.MinValue unless the parser assigns
        /// it.
        /// </summary>
        public DateTime BirthDate;
        public string Address1;
        public string Address2;
        public string PostalCode;
        public string City;
        public string MunicipalityNumber;
        /// <summary>
        /// Nullable, unlike most numeric fields here, so an unset value stays null rather than
        /// becoming zero.
        /// </summary>
        public int? BasicStatisticalUnit;
        public string SchoolDistrict;
        public string MotherSSN;
        public string FatherSSN;
        public string CoMotherSSN;
        public int ParentalResponsibilityType;
        public byte AddressProtection;
        public bool HasDnumber;
        public int? RegStatus;
        public DateTime? DateStatus;
        public string Reservation;
        public string PhoneNumber;
        public string Email;
        public bool HasCCRInfo;
        public bool HasCommonContactRegisterInformation;
        public bool HasCitizenship;
        public bool HasResidencePermit;
        public string CountryCode;
        public DateTime? CitizenshipValidFrom;
        public DateTime? CitizenshipValidTo;
        public string ResidencePermitType;
        public DateTime? ResidencePermitValidFrom;
        public DateTime? ResidencePermitValidTo;
        /// <summary>
        /// Starts as an empty list, so callers can add to it or iterate it without a null check.
        /// </summary>
        public List<string> OtherResponsibleSSNs = new List<string>();
    }
}
