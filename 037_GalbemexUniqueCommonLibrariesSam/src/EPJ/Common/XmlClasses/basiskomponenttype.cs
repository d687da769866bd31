/*
 * EPJ base component types. Each XmlEnum Name sets the text used in XML, so EPJ_sak is written and
 * read as "EPJ sak".
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses
{
	using System;
	using System.Xml.Serialization;

	[Serializable]
	public enum basiskomponenttype
	{
		[XmlEnum(Name="Mappe")]
		Mappe,
		[XmlEnum(Name="EPJ sak")]
		EPJ_sak,
		[XmlEnum(Name="Importert EPJ sak")]
		Importert_EPJ_sak,
		[XmlEnum(Name="Dokument")]
		Dokument,
		[XmlEnum(Name="EPJ dokument")]
		EPJ_dokument,
		[XmlEnum(Name="Importert EPJ dokument")]
		Importert_EPJ_dokument,
		[XmlEnum(Name="Tilleggsinfo")]
		Tilleggsinfo,
		[XmlEnum(Name="Fragment")]
		Fragment,
		[XmlEnum(Name="EPJ fragment")]
		EPJ_fragment,
		[XmlEnum(Name="Dataelement")]
		Dataelement,
		/// <summary>
		/// Changing a Name here changes the value both written and accepted in XML.
		/// </summary>
		[XmlEnum(Name="EPJ ekstrakt")]
		EPJ_ekstrakt
	}
}
