// The XML-DSIG Signature element as the message classes carry it.
using System;
using System.ComponentModel;
using System.Xml;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
	/// <summary>
	/// An enveloped xmldsig Signature; its SignedInfo, SignatureValue, KeyInfo and Object children
	/// are kept as they were written.
	/// </summary>
	[Serializable, XmlType(TypeName = "SignatureType", Namespace = "http://www.w3.org/2000/09/xmldsig#")]
	[XmlRoot(ElementName = "Signature", Namespace = "http://www.w3.org/2000/09/xmldsig#", IsNullable = false)]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class Signature
	{
		[XmlAttribute(AttributeName = "Id", DataType = "ID")]
		public string __Id;

		[XmlAnyElement]
		public XmlElement[] Any;
	}
}
