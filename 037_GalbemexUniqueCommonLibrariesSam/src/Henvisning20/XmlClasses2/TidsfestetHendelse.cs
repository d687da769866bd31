/*
 * Describes an event for XmlSerializer: a coded event type, a description, a date and time, a
 * boolean Anslag flag, a note and a place. The coded type and the place are created on first read.
 * The time and the Anslag flag depend on Specified companions that their setters raise. The time
 * is kept as local time and can also be read or set in UTC through TidspunktForHendelseUtc.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("TidsfestetHendelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class TidsfestetHendelse {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Hendelsekode", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Hendelsekode;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="BeskrivelseAvHendelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __BeskrivelseAvHendelse;


		/// <summary>
		/// Unlike the day-only dates in the other classes, DataType dateTime keeps the time of day
		/// in the written value.
		/// </summary>
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="TidspunktForHendelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="dateTime")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::System.DateTime __TidspunktForHendelse;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __TidspunktForHendelseSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Anslag", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="boolean")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __Anslag;
		/// <summary>
		/// While false, the Anslag element is omitted, so a reader sees it as absent rather than
		/// false unless the setter or the serializer has raised this flag.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AnslagSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="StedForHendelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StedForHendelse))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StedForHendelse __StedForHendelse;


		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Hendelsekode
		{
			get
			{
				// Reading Hendelsekode on an empty instance creates a blank CV that will then be
				// serialized. Assigning null removes it only until the next read.
				if ((__Hendelsekode == null))
				{
					__Hendelsekode = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __Hendelsekode;
			}
			set
			{
				__Hendelsekode = value;
			}
		}

		[XmlIgnore]
		public string BeskrivelseAvHendelse
		{
			get
			{
				return __BeskrivelseAvHendelse;
			}
			set
			{
				__BeskrivelseAvHendelse = value;
			}
		}

		[XmlIgnore]
		public global::System.DateTime TidspunktForHendelse
		{
			get
			{
				return __TidspunktForHendelse;
			}
			set
			{
				__TidspunktForHendelse = value;
				__TidspunktForHendelseSpecified = true;
			}
		}

		[XmlIgnore()]
		public DateTime TidspunktForHendelseUtc 
		{
			get{return __TidspunktForHendelse.ToUniversalTime();}
			// Stores the local-time equivalent of the supplied value and marks it specified; a
			// value of Unspecified kind is treated as UTC. With a +01:00 offset, 08:00 UTC is
			// stored as 09:00, and the getter converts 09:00 back to 08:00.
			set{__TidspunktForHendelse = value.ToLocalTime();__TidspunktForHendelseSpecified=true;}
		}


		[XmlIgnore]
		public bool Anslag
		{
			get
			{
				return __Anslag;
			}
			set
			{
				__Anslag = value;
				__AnslagSpecified = true;
			}
		}

		[XmlIgnore]
		public string Merknad
		{
			get
			{
				return __Merknad;
			}
			set
			{
				__Merknad = value;
			}
		}

		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StedForHendelse StedForHendelse
		{
			get
			{
				// The place is created empty on first read, so after any read a StedForHendelse
				// element is written, even with no content set.
				if ((__StedForHendelse == null))
				{
					__StedForHendelse = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StedForHendelse();
				}
				return __StedForHendelse;
			}
			set
			{
				__StedForHendelse = value;
			}
		}

		public TidsfestetHendelse()
		{
			// Only the event time is seeded with DateTime.Now. Its Specified flag stays false, so
			// the time is not written until the property or the field flag is set.
			__TidspunktForHendelse = System.DateTime.Now;
		}

	}

}
