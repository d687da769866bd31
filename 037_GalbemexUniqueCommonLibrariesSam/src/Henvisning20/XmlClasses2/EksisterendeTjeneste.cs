/*
 * Describes an existing service for XmlSerializer: a coded IPLOS service type, a name, a provider,
 * details, a decimal quantity with its unit, and a start and end date. The private flag, the
 * quantity and both dates each have a Specified companion that decides whether the element is
 * written; the property setters raise it, but direct field writes do not. Both dates can also be
 * read and set in UTC through the *Utc properties, which convert to and from the local time stored
 * in the field. The constructor seeds both dates with the current time, but their flags start
 * false, so they stay out of the output until set.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("EksisterendeTjeneste", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class EksisterendeTjeneste {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="IPLOStjenestetype", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __IPLOStjenestetype;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="BetegnelseTjeneste", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __BetegnelseTjeneste;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="PrivatTjeneste", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="boolean")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __PrivatTjeneste;
		/// <summary>
		/// Matched to __PrivatTjeneste by the serializer's Specified naming rule; while false, no
		/// PrivatTjeneste element is written, whatever the bool's value.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __PrivatTjenesteSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="TjenestenLevertAv", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __TjenestenLevertAv;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="OpplysningerOmTjenesten", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __OpplysningerOmTjenesten;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="AntallEnheter", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="decimal")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public decimal __AntallEnheter;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AntallEnheterSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Enhet", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Enhet;


		/// <summary>
		/// DataType date makes the serializer write only the calendar day, so any time of day held
		/// here is dropped on output and comes back as midnight on input.
		/// </summary>
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Startdato", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::System.DateTime __Startdato;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __StartdatoSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Sluttdato", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::System.DateTime __Sluttdato;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __SluttdatoSpecified;


		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV IPLOStjenestetype
		{
			get
			{
				// Lazily creates an empty CV on first read; because the field is then non-null,
				// the IPLOStjenestetype element is serialized from that point on.
				if ((__IPLOStjenestetype == null))
				{
					__IPLOStjenestetype = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __IPLOStjenestetype;
			}
			set
			{
				__IPLOStjenestetype = value;
			}
		}

		[XmlIgnore]
		public string BetegnelseTjeneste
		{
			get
			{
				return __BetegnelseTjeneste;
			}
			set
			{
				__BetegnelseTjeneste = value;
			}
		}

		[XmlIgnore]
		public bool PrivatTjeneste
		{
			get
			{
				return __PrivatTjeneste;
			}
			set
			{
				__PrivatTjeneste = value;
				__PrivatTjenesteSpecified = true;
			}
		}

		[XmlIgnore]
		public string TjenestenLevertAv
		{
			get
			{
				return __TjenestenLevertAv;
			}
			set
			{
				__TjenestenLevertAv = value;
			}
		}

		[XmlIgnore]
		public string OpplysningerOmTjenesten
		{
			get
			{
				return __OpplysningerOmTjenesten;
			}
			set
			{
				__OpplysningerOmTjenesten = value;
			}
		}

		[XmlIgnore]
		public decimal AntallEnheter
		{
			get
			{
				return __AntallEnheter;
			}
			set
			{
				__AntallEnheter = value;
				// Any assignment, including zero, marks the quantity as present; an unset quantity
				// is left out rather than written as 0.
				__AntallEnheterSpecified = true;
			}
		}

		[XmlIgnore]
		public string Enhet
		{
			get
			{
				return __Enhet;
			}
			set
			{
				__Enhet = value;
			}
		}

		[XmlIgnore]
		public global::System.DateTime Startdato
		{
			get
			{
				return __Startdato;
			}
			set
			{
				__Startdato = value;
				__StartdatoSpecified = true;
			}
		}

		[XmlIgnore()]
		public DateTime StartdatoUtc 
		{
			// ToUniversalTime treats a value of Local or Unspecified kind as local time and leaves
			// a Utc value unchanged.
			get{return __Startdato.ToUniversalTime();}
			// The value is converted to local time before it is stored. Example with a local
			// offset of +01:00: setting 23:30 UTC stores 00:30 on the next day, and because only
			// the day part is serialized, the written Startdato is one day later than the UTC day
			// supplied.
			set{__Startdato = value.ToLocalTime();__StartdatoSpecified=true;}
		}


		[XmlIgnore]
		public global::System.DateTime Sluttdato
		{
			get
			{
				return __Sluttdato;
			}
			set
			{
				__Sluttdato = value;
				__SluttdatoSpecified = true;
			}
		}

		[XmlIgnore()]
		public DateTime SluttdatoUtc 
		{
			get{return __Sluttdato.ToUniversalTime();}
			set{__Sluttdato = value.ToLocalTime();__SluttdatoSpecified=true;}
		}

		public EksisterendeTjeneste()
		{
			// Starting from DateTime.Now gives the date fields a current value instead of
			// MinValue. The Specified flags stay false, so neither date is written until a setter
			// runs.
			__Startdato = System.DateTime.Now;
			__Sluttdato = System.DateTime.Now;
		}

	}

}
