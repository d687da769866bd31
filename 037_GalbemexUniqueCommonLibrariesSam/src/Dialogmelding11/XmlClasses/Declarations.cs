/*
 * Holds the dialogue 1.1 XML namespace as a const, which is compiled into each assembly that uses
 * it.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	public struct Declarations
	{
		public const string SchemaVersion = "http://www.kith.no/xmlstds/dialog/2013-01-23";
	}
}
