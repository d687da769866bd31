/*
 * XML serialization model for the top-level BehandlerKrav element. It holds practice type and
 * account strings, a list of Enkeltregning entries and one Krav element. The typed fields carry
 * the serializer attributes, and the XmlIgnore properties give an ArrayList view of the entry list
 * and a cached enumerator over it, both going through CollectionHelper.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	/// <summary>
	/// The root element name is fixed to BehandlerKrav, so a serializer built for this type reads
	/// and writes only that element name. IsNullable=false means a null root is not written with
	/// xsi:nil.
	/// </summary>
	[XmlRootAttribute(ElementName="BehandlerKrav", IsNullable=false)]
	[Serializable]
	public class BehandlerKrav : ConvertToTypeBase
	{
		[XmlElementAttribute(ElementName="Praksistype", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Praksistype;

		[XmlElementAttribute(ElementName="Konto", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Konto;

		/// <summary>
		/// XmlElement on a collection field makes the serializer write each entry as its own
		/// repeated Enkeltregning element, with no wrapper element. Type=typeof(Enkeltregning)
		/// tells it what type the untyped ArrayList items are.
		/// </summary>
		[XmlElementAttribute(ElementName="Enkeltregning", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Enkeltregning))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public EnkeltregningCollection __EnkeltregningCollection;

		[XmlElementAttribute(ElementName="Krav", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Krav))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Krav __Krav;

		/// <summary>
		/// Holds the enumerator between calls, because EnkeltregningEnumerator passes it by ref to
		/// CollectionHelper.GetEnumerator.
		/// </summary>
		private IEnumerator _enkeltregningEnum;

		[XmlIgnore()]
		public ArrayList EnkeltregningCollection
		{
			get
			{
				return __EnkeltregningCollection;
			}
			set
			{
				// The field is passed by ref, so CollectionHelper.Copy can replace the typed
				// collection instead of only adding to it.
				CollectionHelper.Copy(value, ref __EnkeltregningCollection);
			}
		}

		[XmlIgnore()]
		public IEnumerator EnkeltregningEnumerator
		{
			get
			{
				// The result depends on both the current list and the enumerator stored in
				// _enkeltregningEnum from earlier calls.
				return CollectionHelper.GetEnumerator(__EnkeltregningCollection, ref _enkeltregningEnum);
			}
		}
	}
}
