// What the sync keeps of a child's guardians (DataFilter, ParentalResponsibilityHelper).
using System.Collections.Generic;
using Rallavik.Privilix.Commands;

namespace Rallavik.Privilix.Models
{
    public class ParentInfo
    {
        public string ChildSSN;
        public string MotherSSN;
        public string FatherSSN;
        public string CoMotherSSN;
        public int ParentalResponsibilityType;
        public List<string> OtherResponsibleSSNs = new List<string>();
        /// <summary>True when every guardian named was among the downloaded guardians.</summary>
        public bool AllParentsRead;
        public List<string> DeceasedSsns = new List<string>();
        /// <summary>Per guardian: the municipality code, null where the address is protected.</summary>
        public Dictionary<string, string> MunicipalityCodes = new Dictionary<string, string>();

        public static ParentInfo FromPerson(PSPerson person)
        {
            return new ParentInfo
            {
                ChildSSN = person.SSN,
                MotherSSN = person.MotherSSN,
                FatherSSN = person.FatherSSN,
                CoMotherSSN = person.CoMotherSSN,
                ParentalResponsibilityType = person.ParentalResponsibilityType,
                OtherResponsibleSSNs = new List<string>(person.OtherResponsibleSSNs)
            };
        }
    }
}
