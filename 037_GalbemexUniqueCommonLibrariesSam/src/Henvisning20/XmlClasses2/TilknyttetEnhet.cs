/*
 * Maps a linked-unit element for XmlSerializer: an Organisation child and a free-text note, each
 * serialised from its public backing field. The Kontaktenhet property creates an empty
 * Organisation on first read, so any read puts that child into the output. A null note is simply
 * left out. With no constructor declared, the implicit parameterless one satisfies the serializer.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Schema;
	using System.Xml.Serialization;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="TilknyttetEnhet", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class TilknyttetEnhet {
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Organisation), ElementName="Kontaktenhet", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Organisation __Kontaktenhet;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public Organisation Kontaktenhet { 
			get { 
				// Reading Kontaktenhet to fill in its fields leaves the field non-null, so the
				// element is written after that even if it stays empty.
				if (__Kontaktenhet == null) {
					__Kontaktenhet = new Organisation();
				}
				return __Kontaktenhet; 
			} 
			set { 
				__Kontaktenhet = value; 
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
