/*
 * Declares a parent exposing one IOrganisation as OrganisationChild, plus a CreateOrganisation
 * method that returns one.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IOrganisationParent.
    /// </summary>
    public interface IOrganisationParent
    {
        IOrganisation OrganisationChild { get; set; }

        IOrganisation CreateOrganisation();
    }
}
