/*
 * Declares a healthcare professional record, convertible through IConvertToType, with names as
 * strings, coded Sex, Nationality and TypeHealthcareProfessional, and a CV RoleToPatient.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IHealthcareProfessional.
    /// </summary>
    public interface IHealthcareProfessional : IConvertToType	
    {
        CS Nationality { get; set; }
        CS Sex { get; set; }
        /// <summary>
        /// Settable flag next to a nullable DateOfBirth, following XmlSerializer's ...Specified
        /// naming.
        /// </summary>
        bool DateOfBirthSpecified { get; set; }
        DateTime? DateOfBirth { get; set; }
        string GivenName { get; set; }
        string MiddleName { get; set; }
        string FamilyName { get; set; }
        CV RoleToPatient { get; set; }
        CS TypeHealthcareProfessional { get; set; }
    }
}
