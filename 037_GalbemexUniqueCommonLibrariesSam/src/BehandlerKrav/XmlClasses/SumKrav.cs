/*
 * XML model for a treatment's totals: co-payment/fee and refund amounts as MO elements. Either is
 * omitted while null.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlTypeAttribute(TypeName="SumKrav")]
	[Serializable]
	public class SumKrav
	{
		/// <summary>
		/// Each amount is a separate MO, so each can carry its own V and U attributes and its own
		/// V-specified flag.
		/// </summary>
		[XmlElementAttribute(ElementName="EgenandelHonorar", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(MO))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MO __EgenandelHonorar;

		[XmlElementAttribute(ElementName="Refusjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(MO))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MO __Refusjon;

		public SumKrav()
		{
		}
	}
}
