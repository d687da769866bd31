/*
 * Declares an organisation that implements IConvertToType, holding its name as a string and its
 * type as a coded CV value.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IOrganisation.
    /// </summary>
    public interface IOrganisation : IConvertToType
    {
        string OrganisationName { get; set; }

        CV TypeOrganisation { get; set; }
    }
}
