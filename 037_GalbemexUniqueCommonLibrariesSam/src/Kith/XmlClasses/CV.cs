// KITH base data types CV (coded value), PQ (quantity) and MO (amount), as the per-message classes that convert to and from them use them.
using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
	/// <summary>
	/// Coded value: code V, code system S, display name DN, original text OT.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable, XmlType(TypeName = "CV", Namespace = "http://www.kith.no/xmlstds")]
	public class CV
	{
		[XmlAttribute(AttributeName = "V", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "token"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		[XmlAttribute(AttributeName = "S", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "token"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __S;

		[XmlAttribute(AttributeName = "DN", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __DN;

		[XmlAttribute(AttributeName = "OT", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __OT;

		// the value, system and name as properties (056's exemption-card query sets them so)
		[XmlIgnore] public string V { get { return __V; } set { __V = value; } }
		[XmlIgnore] public string S { get { return __S; } set { __S = value; } }
		[XmlIgnore] public string DN { get { return __DN; } set { __DN = value; } }
	}

	/// <summary>
	/// Physical quantity: value V (written when __VSpecified) with unit U.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable, XmlType(TypeName = "PQ", Namespace = "http://www.kith.no/xmlstds")]
	public class PQ
	{
		// The handlers write and read the quantity as text (Henvisning, Epikrise, Labsvar, EPJ, PO messages).
		[XmlAttribute(AttributeName = "V", Form = System.Xml.Schema.XmlSchemaForm.Unqualified), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		[XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __VSpecified;

		[XmlAttribute(AttributeName = "U", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "token"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __U;
	}

	/// <summary>
	/// Amount: value V (written when __VSpecified) in currency U.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable, XmlType(TypeName = "MO", Namespace = "http://www.kith.no/xmlstds")]
	public class MO
	{
		// An amount: VederlagstrekkHandler writes and reads it as decimal.
		[XmlAttribute(AttributeName = "V", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "decimal"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public decimal __V;

		[XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __VSpecified;

		[XmlAttribute(AttributeName = "U", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "token"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __U;
	}
}
