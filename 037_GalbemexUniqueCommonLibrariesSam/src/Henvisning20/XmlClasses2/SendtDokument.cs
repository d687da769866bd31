/*
 * Maps one sent-document record for XmlSerializer, with two lazily created CV codes, optional
 * JaNei and DatoSendt values and two text fields. Both optional values go out only when their
 * Specified flags are set, and only the property setters set them. The send date can be handled as
 * local time or, through DatoSendtUtc, as UTC, and both routes share the one backing field.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Schema;
	using System.Xml.Serialization;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="SendtDokument", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class SendtDokument {
		/// <summary>
		/// On serialisation a null field leaves Opplysning out; the property getter replaces null
		/// with an empty CV.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="Opplysning", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CV __Opplysning;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="JaNei", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __JaNei;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __JaNeiSpecified;
		
		/// <summary>
		/// DataType date writes only the calendar day, so any time of day in this value is dropped
		/// from the XML.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="DatoSendt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public System.DateTime __DatoSendt;
		
		/// <summary>
		/// Kept false by the constructor, so the timestamp it sets is not written until a caller
		/// assigns a date.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __DatoSendtSpecified;
		
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="TypeMottaker", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CV __TypeMottaker;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="NavnMottaker", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __NavnMottaker;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public CV Opplysning { 
			get { 
				if (__Opplysning == null) {
					__Opplysning = new CV();
				}
				return __Opplysning; 
			} 
			set { 
				__Opplysning = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool JaNei { 
			get { 
				return __JaNei; 
			} 
			set { 
				__JaNei = value; 
				__JaNeiSpecified = true;
			} 
		}
		
				[System.Xml.Serialization.XmlIgnoreAttribute()]
		public System.DateTime DatoSendt { 
			get { 
				return __DatoSendt; 
			} 
			set { 
				__DatoSendt = value; 
				__DatoSendtSpecified = true;
			} 
		}
		/// <summary>
		/// The getter converts the stored value with ToUniversalTime, and the setter stores
		/// value.ToLocalTime(). In a zone one hour ahead of UTC, a UTC value of 23:30 is stored as
		/// 00:30 on the next day, so the date element then shows the later day.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public System.DateTime DatoSendtUtc { 
			get { 
				return __DatoSendt.ToUniversalTime(); 
			} 
			set { 
				// ToLocalTime treats a value of Unspecified kind as UTC, and one already of Local
				// kind passes through unchanged.
				__DatoSendt = value.ToLocalTime(); 
				__DatoSendtSpecified = true;
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public CV TypeMottaker { 
			get { 
				if (__TypeMottaker == null) {
					__TypeMottaker = new CV();
				}
				return __TypeMottaker; 
			} 
			set { 
				__TypeMottaker = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public string NavnMottaker { 
			get { 
				return __NavnMottaker; 
			} 
			set { 
				__NavnMottaker = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public string Merknad { 
			get { 
				return __Merknad; 
			} 
			set { 
				__Merknad = value; 
			} 
		}

        public SendtDokument() {							
			// Reading DatoSendt on a new object returns its creation time. Because
			// __DatoSendtSpecified stays false, that default is never serialised unless a setter
			// runs.
			__DatoSendt = System.DateTime.Now;
		}		

	}
}
