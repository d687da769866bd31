/*
 * Declares a person convertible through IConvertToType, with three name parts, a nullable birth
 * date, and coded Sex and Nationality.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IPerson.
    /// </summary>
    public interface IPerson : IConvertToType
    {
        string FamilyName { get; set; }

        string MiddleName { get; set; }

        string GivenName { get; set; }

        DateTime? DateOfBirth { get; set; }

        CS Sex { get; set; }

        CS Nationality { get; set; }

        /// <summary>
        /// Get-only here, so callers cannot set it.
        /// </summary>
        bool DateOfBirthSpecified { get; } 
    }
}
