/*
 * Wraps one AssistertKommunikasjon element for XmlSerializer, which writes the public backing
 * field, while code uses a property that creates an empty child on first read.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Schema;
	using System.Xml.Serialization;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="InfoAssistertKommunikasjon", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class InfoAssistertKommunikasjon {
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(AssistertKommunikasjon), ElementName="AssistertKommunikasjon", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public AssistertKommunikasjon __AssistertKommunikasjon;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public AssistertKommunikasjon AssistertKommunikasjon { 
			get { 
				// After any read through this getter the field is non-null, so the element is
				// written on serialisation even if nothing was put into it.
				if (__AssistertKommunikasjon == null) {
					__AssistertKommunikasjon = new AssistertKommunikasjon();
				}
				return __AssistertKommunikasjon; 
			} 
			set { 
				__AssistertKommunikasjon = value; 
			} 
		}

        /// <summary>
        /// XmlSerializer needs a public parameterless constructor; the field stays null, so the
        /// element is left out until it is set or read.
        /// </summary>
        public InfoAssistertKommunikasjon() {							
		}		
	}
}
