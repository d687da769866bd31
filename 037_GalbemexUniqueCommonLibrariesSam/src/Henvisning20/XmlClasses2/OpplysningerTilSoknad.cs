/*
 * Maps an application-information element with an optional boolean and a free-text note. The
 * boolean is written only once its property setter has marked it present, and a null note is left
 * out of the XML.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Serialization;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="OpplysningerTilSoknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class OpplysningerTilSoknad {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="EgensoknadSendt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __EgensoknadSendt;
		
		/// <summary>
		/// While false, EgensoknadSendt is omitted even though the field holds false. The
		/// serializer sets it when it reads the element.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __EgensoknadSendtSpecified;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool EgensoknadSendt { 
			get { 
				return __EgensoknadSendt; 
			} 
			set { 
				__EgensoknadSendt = value; 
				// Setting the property to false still writes an explicit false element, because
				// this flag becomes true on every assignment.
				__EgensoknadSendtSpecified = true;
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

        public OpplysningerTilSoknad() {										
		}		
	}
}
