/*
 * Holds two coded values, Uttilstand and UtTil, and a free-text note, mapped to qualified
 * poKomponent elements for XmlSerializer. Both coded values are CV objects that the getters create
 * on first read, so client code can set their members directly. The note is a plain string, left
 * out while null.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("UtskrevetTil", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class UtskrevetTil {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Uttilstand", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Uttilstand;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="UtTil", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __UtTil;


		/// <summary>
		/// A null note leaves the Merknad element out entirely, since IsNullable=false means no nil
		/// element is written.
		/// </summary>
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Uttilstand
		{
			get
			{
				// The null check runs on every read, so the first read allocates a CV and later
				// reads return that same object. Once it exists, the Uttilstand element appears in
				// the output even if its members stay empty.
				if ((__Uttilstand == null))
				{
					__Uttilstand = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __Uttilstand;
			}
			set
			{
				__Uttilstand = value;
			}
		}

		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV UtTil
		{
			get
			{
				// UtTil follows the same lazy rule: assigning null clears it, but the next read
				// puts a new empty CV back.
				if ((__UtTil == null))
				{
					__UtTil = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
				return __UtTil;
			}
			set
			{
				__UtTil = value;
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
