/*
 * Carries a coded value for HjelpTilLegemiddelhandtering and a free-text note, mapped to
 * poKomponent elements for XmlSerializer. The code is a CV from the Kith classes, and the note is
 * a plain string that is left out of the output while null.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("BistandLegemiddelhandtering", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class BistandLegemiddelhandtering {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="HjelpTilLegemiddelhandtering", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __HjelpTilLegemiddelhandtering;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV HjelpTilLegemiddelhandtering
		{
			get
			{
				// Reading the property creates an empty CV when none is set, so callers can fill
				// its members without a null check. After any read the field is non-null, and the
				// serializer will write the element even if nothing was filled in.
				if ((__HjelpTilLegemiddelhandtering == null))
				{
					__HjelpTilLegemiddelhandtering = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __HjelpTilLegemiddelhandtering;
			}
			set
			{
				__HjelpTilLegemiddelhandtering = value;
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

	}

}
