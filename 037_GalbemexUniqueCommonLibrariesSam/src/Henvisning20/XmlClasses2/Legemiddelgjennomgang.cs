/*
 * Records the dates of a medication review and a reconciliation, plus a free-text note, for
 * XmlSerializer. Both dates are written as day-only values, and each has a Specified flag that the
 * property setters raise. The *Utc properties present the same fields in UTC and store local time.
 * The constructor fills both dates with the current time without marking them, so an untouched
 * instance writes neither date.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("Legemiddelgjennomgang", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class Legemiddelgjennomgang {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="DatoLegemiddelgjennomgang", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::System.DateTime __DatoLegemiddelgjennomgang;
		/// <summary>
		/// Serializer companion to __DatoLegemiddelgjennomgang; setting the field directly without
		/// raising this leaves the date out of the output.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __DatoLegemiddelgjennomgangSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="DatoSamstemming", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::System.DateTime __DatoSamstemming;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __DatoSamstemmingSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[XmlIgnore]
		public global::System.DateTime DatoLegemiddelgjennomgang
		{
			get
			{
				return __DatoLegemiddelgjennomgang;
			}
			set
			{
				__DatoLegemiddelgjennomgang = value;
				__DatoLegemiddelgjennomgangSpecified = true;
			}
		}

		[XmlIgnore()]
		public DateTime DatoLegemiddelgjennomgangUtc 
		{
			get{return __DatoLegemiddelgjennomgang.ToUniversalTime();}
			// Stores ToLocalTime of the given value, so a UTC time near midnight can land on
			// another day once only the date part is written. With a +02:00 offset, 22:30 UTC
			// becomes 00:30 local on the following day.
			set{__DatoLegemiddelgjennomgang = value.ToLocalTime();__DatoLegemiddelgjennomgangSpecified=true;}
		}


		[XmlIgnore]
		public global::System.DateTime DatoSamstemming
		{
			get
			{
				return __DatoSamstemming;
			}
			set
			{
				__DatoSamstemming = value;
				__DatoSamstemmingSpecified = true;
			}
		}

		/// <summary>
		/// Same conversion as DatoLegemiddelgjennomgangUtc, applied to the reconciliation date.
		/// </summary>
		[XmlIgnore()]
		public DateTime DatoSamstemmingUtc 
		{
			get{return __DatoSamstemming.ToUniversalTime();}
			set{__DatoSamstemming = value.ToLocalTime();__DatoSamstemmingSpecified=true;}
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

		public Legemiddelgjennomgang()
		{
			__DatoLegemiddelgjennomgang = System.DateTime.Now;
			__DatoSamstemming = System.DateTime.Now;
		}

	}

}
