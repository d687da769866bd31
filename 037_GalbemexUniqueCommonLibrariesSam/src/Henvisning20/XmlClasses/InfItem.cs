/*
 * Maps one InfItem XML element for XmlSerializer. The public double-underscore fields carry the
 * XML elements, and the ignored wrapper properties give callers a simpler surface. Object-valued
 * properties create an empty child on first read. Each date setter also raises a matching
 * Specified flag, which decides whether that date is written, and the Utc variants convert between
 * universal time and the stored local value. The constructor seeds all three dates with the
 * current time but leaves the flags false, so untouched dates stay out of the output.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[XmlRoot(ElementName = "InfItem", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable = false)]
	public class InfItem
	{
		/// <summary>
		/// Because IsNullable is false, a null field is left out of the XML; the ResultItem
		/// property fills it on read.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Type = typeof(ResultItem), ElementName = "ResultItem", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.ResultItem __ResultItem;

		[System.Xml.Serialization.XmlElementAttribute(Type = typeof(Medication), ElementName = "Medication", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.Medication __Medication;

		[System.Xml.Serialization.XmlElementAttribute(Type = typeof(Observation), ElementName = "Observation", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.Observation __Observation;

		/// <summary>
		/// Typed with the CV class from the Kith namespace and written under the element name Type.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Type = typeof(CV), ElementName = "Type", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MessageTools_v1.Messages.Kith.XmlClasses.CV __Type;

		[System.Xml.Serialization.XmlElementAttribute(ElementName = "StartDateTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public System.DateTime __StartDateTime;

		/// <summary>
		/// XmlSerializer pairs a bool named after a member plus Specified with that member. While
		/// it is false, __StartDateTime is omitted on write, and deserializing sets it true when
		/// the element is present. Assigning the field directly leaves this flag unchanged.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __StartDateTimeSpecified;

		[System.Xml.Serialization.XmlElementAttribute(ElementName = "EndDateTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public System.DateTime __EndDateTime;

		[System.Xml.Serialization.XmlIgnore]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __EndDateTimeSpecified;

		[System.Xml.Serialization.XmlElementAttribute(ElementName = "OrgDate", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public System.DateTime __OrgDate;

		[System.Xml.Serialization.XmlIgnore]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __OrgDateSpecified;

		#region Mapping Properties
		[System.Xml.Serialization.XmlIgnore]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.ResultItem ResultItem
		{
			get
			{
				// Reading the property is enough to create an empty ResultItem, which is then
				// serialized as an element; test __ResultItem to check for absence without that
				// side effect.
				if (__ResultItem == null)
				{
					this.__ResultItem = new MessageTools_v1.Messages.Henvisning20.XmlClasses.ResultItem();
				}
				return __ResultItem;
			}
			set
			{
				this.__ResultItem = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.Medication Medication
		{
			get
			{
				if (__Medication == null)
				{
					this.__Medication = new MessageTools_v1.Messages.Henvisning20.XmlClasses.Medication();
				}
				return __Medication;
			}
			set
			{
				this.__Medication = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public MessageTools_v1.Messages.Henvisning20.XmlClasses.Observation Observation
		{
			get
			{
				if (__Observation == null)
				{
					this.__Observation = new MessageTools_v1.Messages.Henvisning20.XmlClasses.Observation();
				}
				return __Observation;
			}
			set
			{
				this.__Observation = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public MessageTools_v1.Messages.Kith.XmlClasses.CV Type
		{
			get
			{
				if (__Type == null)
				{
					this.__Type = new MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __Type;
			}
			set
			{
				this.__Type = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime StartDateTime
		{
			get
			{
				return __StartDateTime;
			}
			set
			{
				this.__StartDateTime = value;
				// Setting the value marks the date as present so it is serialized; dropping it
				// again means clearing the flag by hand.
				__StartDateTimeSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime StartDateTimeUtc
		{
			get
			{
				// ToUniversalTime treats a Local or Unspecified value as local time, and returns a
				// value of Utc kind unchanged.
				return __StartDateTime.ToUniversalTime();
			}
			set
			{
				// ToLocalTime treats an Unspecified input as UTC. At UTC+1, assigning 12:00 UTC
				// stores 13:00 local, and the getter turns it back into 12:00 UTC.
				__StartDateTime = value.ToLocalTime();
				__StartDateTimeSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime EndDateTime
		{
			get
			{
				return __EndDateTime;
			}
			set
			{
				this.__EndDateTime = value;
				__EndDateTimeSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime EndDateTimeUtc
		{
			get
			{
				// Uses the same conversion as StartDateTimeUtc, applied to the end date.
				return __EndDateTime.ToUniversalTime();
			}
			set
			{
				__EndDateTime = value.ToLocalTime();
				__EndDateTimeSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime OrgDate
		{
			get
			{
				return __OrgDate;
			}
			set
			{
				this.__OrgDate = value;
				__OrgDateSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime OrgDateUtc
		{
			get
			{
				return __OrgDate.ToUniversalTime();
			}
			set
			{
				// Stores local time like the other Utc setters and marks OrgDate as present.
				__OrgDate = value.ToLocalTime();
				__OrgDateSpecified = true;
			}
		}

		#endregion

		#region Constructor

		public InfItem()
		{
			// DateTime.Now has Local kind, so the Utc getters convert correctly before any setter
			// runs; the Specified flags stay false here.
			__StartDateTime = System.DateTime.Now;
			__EndDateTime = System.DateTime.Now;
			__OrgDate = System.DateTime.Now;
		}
		#endregion
	}
}
