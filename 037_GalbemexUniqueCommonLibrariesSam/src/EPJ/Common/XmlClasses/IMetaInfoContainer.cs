// Marker of the EPJ components that carry the meta fields (__komponentID, __basiskomponenttype ...) EPJMessageHandler reads by reflection.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses
{
    public interface IMetaInfoContainer
    {
    }
}
