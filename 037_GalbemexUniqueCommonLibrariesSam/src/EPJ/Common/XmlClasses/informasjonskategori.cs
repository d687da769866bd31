/*
 * EPJ information categories. XmlEnum maps Cave_allergier to "Cave/allergier" and Andre_notater to
 * "Andre notater" in XML.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses
{
	using System;
	using System.Xml.Serialization;

	[Serializable]
	public enum informasjonskategori
	{
		[XmlEnum(Name="Cave/allergier")]
		Cave_allergier,
		[XmlEnum(Name="Legemidler")]
		Legemidler,
		[XmlEnum(Name="Andre notater")]
		Andre_notater,
		[XmlEnum(Name="Uspesifisert")]
		Uspesifisert
	}
}
