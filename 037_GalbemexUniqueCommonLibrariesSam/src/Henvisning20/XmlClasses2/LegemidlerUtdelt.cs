/*
 * Lists medication taken today and medication handed to the patient as two repeated string
 * elements, plus a free-text note, for XmlSerializer. Each list is held in its own collection
 * type. Each is exposed through a property that creates an empty collection on first read, so
 * callers can add items without creating the collection themselves.
 */
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("LegemidlerUtdelt", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class LegemidlerUtdelt {
		/// <summary>
		/// Type=typeof(string) with DataType string tells the serializer that each item is a
		/// string. Each item is written as a separate LegemiddelinntakIDag element with no wrapper,
		/// and a null or empty collection writes none.
		/// </summary>
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="LegemiddelinntakIDag", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string", Type=typeof(string))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemiddelinntakIDagCollection __LegemiddelinntakIDagCollection;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="LegemidlerUtdeltTilPasient", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string", Type=typeof(string))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemidlerUtdeltTilPasientCollection __LegemidlerUtdeltTilPasientCollection;


		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Merknad", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;


		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemiddelinntakIDagCollection LegemiddelinntakIDagCollection
		{
			get
			{
				// The getter never returns null: a null left by the setter or by deserialization
				// is replaced with an empty collection on the next read.
				if ((__LegemiddelinntakIDagCollection == null))
				{
					__LegemiddelinntakIDagCollection = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemiddelinntakIDagCollection();
				}
				return __LegemiddelinntakIDagCollection;
			}
			set
			{
				__LegemiddelinntakIDagCollection = value;
			}
		}

		[XmlIgnore]
		public global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemidlerUtdeltTilPasientCollection LegemidlerUtdeltTilPasientCollection
		{
			get
			{
				// Same lazy creation as the other list; reading it on an instance with no items
				// yields an empty collection, which serializes to no LegemidlerUtdeltTilPasient
				// elements.
				if ((__LegemidlerUtdeltTilPasientCollection == null))
				{
					__LegemidlerUtdeltTilPasientCollection = new global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.LegemidlerUtdeltTilPasientCollection();
				}
				return __LegemidlerUtdeltTilPasientCollection;
			}
			set
			{
				__LegemidlerUtdeltTilPasientCollection = value;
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
