/*
 * Declares a parent with one settable TypeInnholdIMelding, a type brought in from XmlClasses2.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2;
    public interface ITypeInnholdIMeldingParent
    {
        TypeInnholdIMelding TypeInnholdIMelding { get; set; }
    }
}
