/*
 * Keeps the XmlClasses2 schema namespace as a const that callers compile in.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    public struct Declarations
    {
        public const string SchemaVersion = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30";
    }
}
