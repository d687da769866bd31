/*
 * Coded value with code (V), code system (S), display name (DN) and original text (OT), all
 * written as attributes. Implicit conversions copy all four fields to and from the CV type in the
 * Kith.XmlClasses namespace.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlTypeAttribute(TypeName="CV")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class CV
	{
		/// <summary>
		/// V and S are tokens, so the serializer normalizes their whitespace. DN and OT are written
		/// as plain strings.
		/// </summary>
		[XmlAttributeAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="token")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		/// <summary>
		/// S is the second token attribute. Like V, it is omitted from the XML when the field is
		/// null.
		/// </summary>
		[XmlAttributeAttribute(AttributeName="S", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="token")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __S;

		[XmlAttributeAttribute(AttributeName="DN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __DN;

		/// <summary>
		/// OT is written as an unqualified attribute, so it carries no namespace prefix.
		/// </summary>
		[XmlAttributeAttribute(AttributeName="OT", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __OT;

		/// <summary>
		/// A null source gives null. Otherwise it returns a new Kith CV with each of the four
		/// string fields copied over.
		/// </summary>
		public static implicit operator Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV(CV b)
		{
			if (b == null)
				return null;
			else
				return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV() 
				{
					__DN = b.__DN,
					__OT = b.__OT,
					__S = b.__S,
					__V = b.__V,
				};
		}
		
		/// <summary>
		/// This is the reverse mapping with the same null handling. It always builds a fresh
		/// instance, so the result never aliases the source object.
		/// </summary>
		public static implicit operator CV(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV b)
		{
			if (b == null)
				return null;
			else
				return new CV() 
				{
					__DN = b.__DN,
					__OT = b.__OT,
					__S = b.__S,
					__V = b.__V,
				};
		}
		[XmlIgnore()]
		public string V
		{
			get
			{
				return __V;
			}
			set
			{
				__V = value;
			}
		}
		[XmlIgnore()]
		public string S
		{
			get
			{
				return __S;
			}
			set
			{
				__S = value;
			}
		}
		[XmlIgnore()]
		public string DN
		{
			get
			{
				return __DN;
			}
			set
			{
				__DN = value;
			}
		}
		[XmlIgnore()]
		public string OT
		{
			get
			{
				return __OT;
			}
			set
			{
				__OT = value;
			}
		}

	}

}
