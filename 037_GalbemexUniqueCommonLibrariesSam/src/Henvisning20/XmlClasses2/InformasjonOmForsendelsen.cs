/*
 * Maps a dispatch-information element for XmlSerializer: the public double-underscore fields are
 * what get serialised, and the XmlIgnore'd properties are the code-facing view of them. A CS child
 * is created lazily on read. A boolean is paired with a Specified flag that decides whether it is
 * written, and a string is left out whenever it is null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	using System;
	using System.Xml.Schema;
	using System.Xml.Serialization;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	[System.Xml.Serialization.XmlRootAttribute(ElementName="InformasjonOmForsendelsen", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[Serializable()]
	public class InformasjonOmForsendelsen {
		[System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="Forsendelsesstatus", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Forsendelsesstatus;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="SvarPaaForesporsel", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __SvarPaaForesporsel;
		
		/// <summary>
		/// XmlSerializer's Specified convention: while this is false, SvarPaaForesporsel is not
		/// written, and on reading the serializer sets it to true when the element is present.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __SvarPaaForesporselSpecified;
		
		[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Merknad;
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public CS Forsendelsesstatus { 
			get { 
				// Creating the CS here means a read is enough to make Forsendelsesstatus appear in
				// the output.
				if (__Forsendelsesstatus == null) {
					__Forsendelsesstatus = new CS();
				}
				return __Forsendelsesstatus; 
			} 
			set { 
				__Forsendelsesstatus = value; 
			} 
		}
		
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool SvarPaaForesporsel { 
			get { 
				return __SvarPaaForesporsel; 
			} 
			set { 
				__SvarPaaForesporsel = value; 
				// Any assignment, even false, marks the value as present; the property has no way
				// to unset it, so only resetting the Specified field leaves the element out again.
				__SvarPaaForesporselSpecified = true;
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

        public InformasjonOmForsendelsen() {										
		}		
	}
}
