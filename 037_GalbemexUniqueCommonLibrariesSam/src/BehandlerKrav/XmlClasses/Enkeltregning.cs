/*
 * XML model for a single bill (Enkeltregning): an id string, paid co-payment, a credit flag, bill
 * number, timestamp, remark, and nested Patient and Behandling elements. It also defines
 * EnkeltregningCollection, the typed list that BehandlerKrav flattens into repeated Enkeltregning
 * elements.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlRootAttribute(ElementName="Enkeltregning", IsNullable=false)]
	[Serializable]
	public class Enkeltregning
	{
		[XmlElementAttribute(ElementName="Guid", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Guid;

		[XmlElementAttribute(ElementName="BetaltEgenandel", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(BetaltEgenandel))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public BetaltEgenandel __BetaltEgenandel;

		/// <summary>
		/// With DataType="boolean", false and an absent element both leave the field false. Only
		/// __KrediteringSpecified separates them, and the element is written only when that flag is
		/// true.
		/// </summary>
		[XmlElementAttribute(ElementName="Kreditering", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __Kreditering;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __KrediteringSpecified;

		[XmlElementAttribute(ElementName="RegningNr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __RegningNr;

		/// <summary>
		/// DataType="dateTime" keeps the time of day, unlike the date-only fields in Behandling and
		/// Patient.
		/// </summary>
		[XmlElementAttribute(ElementName="DatoTid", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="dateTime")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __DatoTid;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __DatoTidSpecified;

		[XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;

		[XmlElementAttribute(ElementName="Patient", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Patient))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Patient __Patient;

		[XmlElementAttribute(ElementName="Behandling", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Behandling))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Behandling __Behandling;

		public Enkeltregning()
		{
			// The timestamp defaults to construction time, but __DatoTidSpecified stays false, so
			// it is not written until a caller sets that flag.
			__DatoTid = System.DateTime.Now;
		}
	}
	
	/// <summary>
	/// Typed ArrayList whose items BehandlerKrav serializes as repeated Enkeltregning elements.
	/// </summary>
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class EnkeltregningCollection : ArrayList
	{
		public new Enkeltregning Add(Enkeltregning obj)
		{
			base.Add(obj);
			return obj;
		}
		public new Enkeltregning Add()
		{
			// Creates and adds an empty Enkeltregning and returns it for filling. Its DatoTid is
			// already set to the current time.
			return Add(new Enkeltregning());
		}

		public new void Insert(int index, Enkeltregning obj)
		{
			base.Insert(index, obj);
		}
		public new void Remove(Enkeltregning obj)
		{
			base.Remove(obj);
		}

		public new Enkeltregning this[int index]
		{
			get
			{
				return (Enkeltregning)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
