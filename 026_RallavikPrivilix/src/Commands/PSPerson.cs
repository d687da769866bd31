/*
 * Plain record of one person's register data: names, identity numbers, address, parent links,
 * contact details, citizenship and residence permit, plus lists of other responsible persons and
 * guardianships; it has no methods.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Net.Http;
using System.Net.Http.Headers;
using Jose;

namespace Rallavik.Privilix.Commands
{
    public class PSPerson
    {
        public string FirstName;
        public string MiddleName;
        public string LastName;
        public string SSN;
        /// <summary>
        /// BirthDate is not nullable, so an unset value stays DateTime.MinValue, unlike the
        /// nullable status and permit dates.
        /// </summary>
        public DateTime BirthDate;
        public string Address1;
        public string Address2;
        public string PostalCode;
        public string City;
        public string MunicipalityNumber;
        public int? BasicStatisticalUnit;
        public string SchoolDistrict;
        public string MotherSSN;
        public string FatherSSN;
        public string CoMotherSSN;
        public int ParentalResponsibilityType;
        /// <summary>
        /// AddressProtection is kept as a raw byte code; nothing here interprets its values.
        /// </summary>
        public byte AddressProtection;
        public Boolean HasDnumber;
        public int? RegStatus;
        public DateTime? DateStatus;
        public string Reservation;
        public string PhoneNumber;
        public string Email;
        public Boolean HasCCRInfo;
        public Boolean HasCommonContactRegisterInformation;
        public Boolean HasCitizenship;
        public Boolean HasResidencePermit;
        public string CountryCode;
        public DateTime? CitizenshipValidFrom;
        public DateTime? CitizenshipValidTo;
        public string ResidencePermitType;
        public DateTime? ResidencePermitValidFrom;
        public DateTime? ResidencePermitValidTo;

        /// <summary>
        /// Created with each instance, so a new PSPerson starts with this list and Guardianships
        /// empty rather than null.
        /// </summary>
        public List<string> OtherResponsibleSSNs = new List<string>();

        public List<PSGuardianship> Guardianships = new List<PSGuardianship>();
    }
}
