/*
 * Holds this schema's XML namespace as a const, which is compiled into every caller.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    public struct Declarations
    {
        public const string SchemaVersion = "http://ehelse.no/xmlstds/henvisning/2017-11-30";
    }
}
