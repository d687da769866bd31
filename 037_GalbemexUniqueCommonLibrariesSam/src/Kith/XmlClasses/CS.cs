/*
 * Maps an element carrying a V token and a DN string attribute, with plain properties and a
 * two-argument constructor over the same two fields.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
	[EditorBrowsable(EditorBrowsableState.Advanced)]
    [Serializable, XmlType(TypeName = "CS", Namespace = "http://www.kith.no/xmlstds")]
    public class CS
    {
		[XmlAttribute(AttributeName = "V", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "token", Namespace = "http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		[XmlAttribute(AttributeName = "DN", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __DN;

		// the value and name as properties (056's exemption-card query sets them so)
		[XmlIgnore] public string V { get { return __V; } set { __V = value; } }
		/// <summary>
		/// Both properties are marked XmlIgnore, so each value is written only once, through its
		/// field.
		/// </summary>
		[XmlIgnore] public string DN { get { return __DN; } set { __DN = value; } }

		/// <summary>
		/// The XML serializer needs a public parameterless constructor, and declaring the
		/// two-argument one removes the default, so this one has to stay.
		/// </summary>
		public CS()
		{
		}

		public CS(string v, string dn)
		{
			__V = v;
			__DN = dn;
		}
	}
}
