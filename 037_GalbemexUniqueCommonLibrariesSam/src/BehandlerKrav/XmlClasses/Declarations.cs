/*
 * Exposes the schema namespace of these message classes as a compile-time constant.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
    public struct Declarations
    {
        public const string SchemaVersion = "http://www.kith.no/xmlstds/bkm/2006-12-20";
    }
}
