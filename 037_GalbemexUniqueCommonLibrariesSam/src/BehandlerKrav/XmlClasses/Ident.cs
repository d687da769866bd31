/*
 * XML model for an identifier: an Id string plus a CV naming its identifier type. TypeId is
 * created on first read.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlTypeAttribute(TypeName="Ident")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class Ident
	{
		[XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Id;

		/// <summary>
		/// TypeId is written as a nested element with its code fields as attributes.
		/// </summary>
		[XmlElementAttribute(ElementName="TypeId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CV))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CV __TypeId;

		[XmlIgnore()]
		public string Id
		{
			get
			{
				return __Id;
			}
			set
			{
				__Id = value;
			}
		}

		[XmlIgnore()]
		public CV TypeId
		{
			get
			{
				// Reading TypeId never returns null. After a first read, an empty TypeId element
				// is serialized even if no field was set.
				if (__TypeId == null)
					__TypeId = new CV();
				return __TypeId;
			}
			set
			{
				__TypeId = value;
			}
		}

	}

}
