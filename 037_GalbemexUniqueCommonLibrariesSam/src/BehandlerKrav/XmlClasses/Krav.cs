/*
 * XML model for the claim summary: a bill count and a total amount as an MO value.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlRootAttribute(ElementName="Krav", IsNullable=false)]
	[Serializable]
	public class Krav
	{
		[XmlElementAttribute(ElementName="AntallRegninger", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="int")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public int __AntallRegninger;

		/// <summary>
		/// AntallRegninger is written only when this flag is true. A count of 0 with the flag false
		/// leaves the element out entirely.
		/// </summary>
		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __AntallRegningerSpecified;

		[XmlElementAttribute(ElementName="SumKravSamlet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(MO))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MO __SumKravSamlet;

		public Krav()
		{
		}
	}

}
