/*
 * Coded value with a code (V) and display name (DN), written as XML attributes. Implicit
 * conversions copy both fields to and from the CS type in the Kith.XmlClasses namespace, so the
 * two models can be passed for one another.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlTypeAttribute(TypeName="CS")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class CS
	{
		/// <summary>
		/// The token data type means the serializer treats V as a normalized string token. DN is a
		/// plain string.
		/// </summary>
		[XmlAttributeAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="token")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		[XmlAttributeAttribute(AttributeName="DN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __DN;

		/// <summary>
		/// Maps null to null. Otherwise it builds a new object and copies the two string fields, so
		/// later changes to either object do not show in the other.
		/// </summary>
		public static implicit operator Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS(CS b)
		{
			if (b == null)
				return null;
			else
				return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS() 
				{
					__DN = b.__DN,
					__V = b.__V,
				};
		}
		
		/// <summary>
		/// This is the reverse mapping with the same null rule. A round trip gives a new,
		/// equal-valued instance, not the original.
		/// </summary>
		public static implicit operator CS(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS b)
		{
			if (b == null)
				return null;
			else
				return new CS() 
				{
					__DN = b.__DN,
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

	}

}
