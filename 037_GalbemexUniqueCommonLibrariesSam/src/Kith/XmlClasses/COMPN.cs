/*
 * Declares an enum whose XmlEnum names equal its identifiers, and a struct holding a schema
 * namespace constant.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    [System.SerializableAttribute()]
    public enum COMPN
	{
		[XmlEnum(Name="DF")]
		DF,

		[XmlEnum(Name="GZ")]
		GZ,

		[XmlEnum(Name="ZL")]
		ZL,
		
		[XmlEnum(Name="Z")]
		Z,
	}

	public struct Declarations
	{
		public const string SchemaVersion = "http://www.kith.no/xmlstds";
	}
}
