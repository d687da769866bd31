/*
 * Holds two boolean agreement flags and a free-text note for XmlSerializer, each written as a
 * qualified element in the poKomponent namespace. Each bool has a companion Specified flag that
 * decides whether its element is written. The public properties set the value and raise that flag
 * together, so code should go through them rather than the double-underscore fields.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("AvtaleOmAdmLegemidler", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class AvtaleOmAdmLegemidler {
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="AvtaleAdmLegemidler", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="boolean")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AvtaleAdmLegemidler;
		/// <summary>
		/// XmlSerializer pairs this with __AvtaleAdmLegemidler by its Specified name. While this is
		/// false the element is left out, even if the value is true. Reading a document that
		/// contains the element sets it to true.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AvtaleAdmLegemidlerSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="AvtaleAdmMultidose", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="boolean")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AvtaleAdmMultidose;
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __AvtaleAdmMultidoseSpecified;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[XmlIgnore]
		public bool AvtaleAdmLegemidler
		{
			get
			{
				return __AvtaleAdmLegemidler;
			}
			set
			{
				__AvtaleAdmLegemidler = value;
				// Assigning false here still marks the field as specified, so false is written
				// out; only leaving the property unset keeps the element absent.
				__AvtaleAdmLegemidlerSpecified = true;
			}
		}

		[XmlIgnore]
		public bool AvtaleAdmMultidose
		{
			get
			{
				return __AvtaleAdmMultidose;
			}
			set
			{
				__AvtaleAdmMultidose = value;
				__AvtaleAdmMultidoseSpecified = true;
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
