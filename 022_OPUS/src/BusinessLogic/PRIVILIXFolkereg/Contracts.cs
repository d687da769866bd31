// The data contracts of the PRIVILIX population-register service (IPersonService) that Reference.cs and
// IPersonService.cs name and that stand in no other file: 032's PRIVILIXImportUI (search by name, lookup by NIN,
// guardians), with only the members it reads or sets.
namespace OPUS.BusinessLogic.PRIVILIXFolkereg
{
    using System.Runtime.Serialization;

    /// <summary>
    /// Name and Namespace fix the element names on the wire, so renaming a class changes nothing
    /// sent or read; each DataMember without a Name takes its property name, so renaming a property
    /// does change the wire name.
    /// </summary>
    [DataContract(Name = "SearchParameters", Namespace = "http://register.privilix.no/PR")]
    public class SearchParameters
    {
        [DataMember]
        public string FirstName { get; set; }

        [DataMember]
        public string LastName { get; set; }

        /// <summary>
        /// A null date is still sent, as a nil element, because EmitDefaultValue is left at its
        /// default.
        /// </summary>
        [DataMember]
        public System.Nullable<System.DateTime> DateOfBirth { get; set; }
    }

    [DataContract(Name = "LookupParameters", Namespace = "http://register.privilix.no/PR")]
    public class LookupParameters
    {
        [DataMember]
        public string NIN { get; set; }
    }

    [DataContract(Name = "SearchResult", Namespace = "http://register.privilix.no/PR")]
    public class SearchResult
    {
        /// <summary>
        /// No member sets IsRequired, so a reply without this element leaves Persons null rather
        /// than empty; check for null before looping.
        /// </summary>
        [DataMember]
        public Person[] Persons { get; set; }
    }

    /// <summary>
    /// The members have no Order, so the serializer reads and writes them in alphabetical order,
    /// not in the order declared here.
    /// </summary>
    [DataContract(Name = "Person", Namespace = "http://register.privilix.no/PR")]
    public class Person
    {
        [DataMember]
        public string NIN { get; set; }

        [DataMember]
        public string GivenName { get; set; }

        [DataMember]
        public string MiddleName { get; set; }

        [DataMember]
        public string Sn { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> DateOfBirth { get; set; }

        [DataMember]
        public string FathersNIN { get; set; }

        [DataMember]
        public string MothersNIN { get; set; }

        [DataMember]
        public System.Nullable<int> RegStatus { get; set; }

        [DataMember]
        public Address[] Addresses { get; set; }

        // What 032's PersonService reads for the patient card's register update and import (PatientUIBase): contact
        // data and its reservation, address protection, citizenship, residence permit, parental responsibility.
        [DataMember]
        public string Mobile { get; set; }

        [DataMember]
        public string Email { get; set; }

        [DataMember]
        public string Reservation { get; set; }

        /// <summary>
        /// A plain bool, so a missing element and false both read as false and cannot be told
        /// apart.
        /// </summary>
        [DataMember]
        public bool HasCommonContactRegisterInformation { get; set; }

        /// <summary>
        /// A byte, so the value must lie in 0 to 255 or the reply fails to deserialize.
        /// </summary>
        [DataMember]
        public System.Nullable<byte> AddressProtection { get; set; }

        [DataMember]
        public string Citizenship { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> CitizenshipFrom { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> CitizenshipTo { get; set; }

        [DataMember]
        public string ResidencePermitType { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> ResidencePermitFrom { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> ResidencePermitTo { get; set; }

        [DataMember]
        public System.Nullable<int> ParentalResponsibility { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> DateStatus { get; set; }
    }

    [DataContract(Name = "Address", Namespace = "http://register.privilix.no/PR")]
    public class Address
    {
        [DataMember]
        public string PostalAddress { get; set; }

        [DataMember]
        public string PostalCode { get; set; }

        [DataMember]
        public string PostalPlace { get; set; }

        [DataMember]
        public string St { get; set; }

        [DataMember]
        public string SchoolDistrict { get; set; }

        [DataMember]
        public System.Nullable<int> BasicStatisticalUnit { get; set; }
    }

    /// <summary>
    /// With no members, whatever the element contains is dropped on reading and an empty object is
    /// left.
    /// </summary>
    [DataContract(Name = "IdentityChange", Namespace = "http://register.privilix.no/PR")]
    public class IdentityChange
    {
    }

}
