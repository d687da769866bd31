/*
 * Defines PatientPrecaution, an XmlSerializer mapping with a precaution text and optional start
 * and end dates, plus a typed ArrayList that holds such items. Date setters mark their Specified
 * flags so that only assigned dates are written, and the Utc properties convert between universal
 * time and the stored local value. The constructor puts the current time in both dates without
 * marking them, so both are omitted until set.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class PatientPrecautionCollection : ArrayList
	{
		public PatientPrecaution Add(PatientPrecaution obj)
		{
			base.Add(obj);
			return obj;
		}
		public PatientPrecaution Add()
		{
			return Add(new PatientPrecaution());
		}
		public void Insert(int index, PatientPrecaution obj)
		{
			base.Insert(index, obj);
		}
		public void Remove(PatientPrecaution obj)
		{
			base.Remove(obj);
		}
		new public PatientPrecaution this[int index]
		{
			get
			{
				return (PatientPrecaution)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}

	[Serializable]
	[XmlRoot(ElementName = "PatientPrecaution", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable = false)]
	public class PatientPrecaution
	{
		/// <summary>
		/// Because IsNullable is false, a null string is omitted from the XML; unlike the date
		/// fields, no Specified flag is involved.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName = "Precaution", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Precaution;

		[System.Xml.Serialization.XmlElementAttribute(ElementName = "StartDateTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public System.DateTime __StartDateTime;

		/// <summary>
		/// XmlSerializer pairs this flag with __StartDateTime by name: while it is false the start
		/// date is not written, and deserializing sets it when the element is present.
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

		#region Mapping Properties
		[System.Xml.Serialization.XmlIgnore]
		public string Precaution
		{
			get
			{
				return __Precaution;
			}
			set
			{
				this.__Precaution = value;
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
				// Marks the start date present; writing __StartDateTime directly would leave it
				// unmarked and unserialized.
				__StartDateTimeSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime StartDateTimeUtc
		{
			get
			{
				return __StartDateTime.ToUniversalTime();
			}
			set
			{
				// ToLocalTime treats an Unspecified input as UTC. At UTC+2, storing 08:00 UTC
				// keeps 10:00 local, which reads back as 08:00 UTC.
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
				return __EndDateTime.ToUniversalTime();
			}
			set
			{
				__EndDateTime = value.ToLocalTime();
				__EndDateTimeSpecified = true;
			}
		}

		#endregion

		#region Constructor

		public PatientPrecaution()
		{
			// DateTime.Now has Local kind, so the Utc getters convert it right away, but the flags
			// stay false.
			__StartDateTime = System.DateTime.Now;
			__EndDateTime = System.DateTime.Now;
		}
		#endregion

	}
}
