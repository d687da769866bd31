/*
 * Maps extra patient information for XmlSerializer: two coded CS values, two optional booleans and
 * a note. Each CS is created on first read through its property. Each boolean has a Specified flag
 * that only its property setter turns on, and the flag alone decides whether the boolean is
 * written. Code should go through the properties, because writing the public fields directly
 * leaves those flags unchanged.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Schema;
	using System.Xml.Serialization;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="TilleggsopplysningPasient", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class TilleggsopplysningPasient {
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="SivilStatus", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __SivilStatus;
		
		/// <summary>
		/// DataType boolean writes the lowercase literals true and false.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="BorAlene", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __BorAlene;
		
		/// <summary>
		/// Unless this is true, BorAlene is omitted; a default false and an explicit false look
		/// different only through this flag.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __BorAleneSpecified;
		
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="Sprak", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Sprak;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="MottarKommunaleTjenester", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __MottarKommunaleTjenester;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __MottarKommunaleTjenesterSpecified;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public CS SivilStatus { 
			get { 
				// Lazy creation: a read makes SivilStatus non-null, and so present in the
				// serialised output.
				if (__SivilStatus == null) {
					__SivilStatus = new CS();
				}
				return __SivilStatus; 
			} 
			set { 
				__SivilStatus = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool BorAlene { 
			get { 
				return __BorAlene; 
			} 
			set { 
				__BorAlene = value; 
				// Each assignment flags the element for output, so after BorAlene = false the XML
				// holds an explicit false element.
				__BorAleneSpecified = true;
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public CS Sprak { 
			get { 
				// Same lazy creation as SivilStatus, so reading Sprak alone is enough to have it
				// written.
				if (__Sprak == null) {
					__Sprak = new CS();
				}
				return __Sprak; 
			} 
			set { 
				__Sprak = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool MottarKommunaleTjenester { 
			get { 
				return __MottarKommunaleTjenester; 
			} 
			set { 
				__MottarKommunaleTjenester = value; 
				// Like BorAlene, any assignment marks the element present. Clearing it again takes
				// setting __MottarKommunaleTjenesterSpecified back to false.
				__MottarKommunaleTjenesterSpecified = true;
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
	}
}
