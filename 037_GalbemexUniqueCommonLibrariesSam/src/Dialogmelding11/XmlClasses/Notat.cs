/*
 * Maps the Notat element of the dialog message for XmlSerializer. The public double-underscore
 * fields carry the XML attributes and are what gets read and written, and the XmlIgnore properties
 * wrap those same fields. Several getters create an empty child on first read, which makes that
 * child appear in later output. The note date is written only after a date setter runs or after
 * the element was read in, and a Specified flag tracks this.
 */
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	
	[System.Serializable()]
	[XmlRoot(ElementName = "Notat", Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable = false)]
	public class Notat : IRollerRelatertNotatCollectionParent  {
		[XmlElement(Type=typeof(CV), ElementName="TemaKodet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CV __TemaKodet;
		[XmlElement(ElementName="Tema", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Tema;
		[XmlElement(ElementName="TekstNotatInnhold", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public object __TekstNotatInnhold;
		[XmlElement(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;
		[XmlElement(ElementName="DokIdNotat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __DokIdNotat;
		[XmlElement(ElementName="DatoNotat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __DatoNotat;
		/// <summary>
		/// XmlSerializer pairs this flag with __DatoNotat by name. While it is false the date is
		/// left out, and reading a document that has the element sets it to true.
		/// </summary>
		[XmlIgnore()]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __DatoNotatSpecified;
		[XmlElement(Type=typeof(Foresporsel), ElementName="Foresporsel", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Foresporsel __Foresporsel;
		/// <summary>
		/// A list field with XmlElement serializes as repeated RollerRelatertNotat siblings with no
		/// wrapper element.
		/// </summary>
		[XmlElement(Type=typeof(RollerRelatertNotat), ElementName="RollerRelatertNotat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public RollerRelatertNotatCollection __RollerRelatertNotatCollection;
		System.Collections.IEnumerator _rollerRelatertNotatEnumerator;

		/// <summary>
		/// Returns null while no list exists. Otherwise it creates one enumerator on the first call
		/// and hands back that same object afterwards, so it is not refreshed when the list is
		/// replaced, and changing the list after caching makes MoveNext throw.
		/// </summary>
		[XmlIgnore()]
		public System.Collections.IEnumerator RollerRelatertNotatEnumerator
		{
			get
			{ 
				if ( __RollerRelatertNotatCollection == null)
				{
					return null;
				}
				if ( _rollerRelatertNotatEnumerator == null)
				{
					_rollerRelatertNotatEnumerator = __RollerRelatertNotatCollection.GetEnumerator();
				}
				return _rollerRelatertNotatEnumerator;
			}
		}

		/// <summary>
		/// Creates an empty CV when none is set, so merely reading this adds a TemaKodet element to
		/// the output.
		/// </summary>
		[XmlIgnore()]
		public CV TemaKodet {
			get	{
				if (__TemaKodet == null) {
					__TemaKodet = new CV();
					}	
				return __TemaKodet;
			}
			set  { __TemaKodet = value; }
		}

		[XmlIgnore()]
		public string Tema
		{
			get { return __Tema; }
			set { __Tema = value; }
		}

		[XmlIgnore()]
		public object TekstNotatInnhold
		{
			get { return __TekstNotatInnhold; }
			set { __TekstNotatInnhold = value; }
		}

		[XmlIgnore()]
		public string Merknad
		{
			get { return __Merknad; }
			set { __Merknad = value; }
		}

		[XmlIgnore()]
		public string DokIdNotat
		{
			get { return __DokIdNotat; }
			set { __DokIdNotat = value; }
		}

		/// <summary>
		/// Setting the date marks it as specified; reading it never changes the flag.
		/// </summary>
		[XmlIgnore()]
		public System.DateTime DatoNotat
		{
			get { return __DatoNotat; }
			set { __DatoNotat = value; __DatoNotatSpecified = true; }
		}

		/// <summary>
		/// Converts between the stored local value and UTC. For example, on a UTC+1 machine,
		/// setting 09:00 UTC stores 10:00, and reading returns 09:00.
		/// </summary>
		[XmlIgnore()]
		public System.DateTime DatoNotatUtc
		{
			get { return __DatoNotat.ToUniversalTime(); }
			set { __DatoNotat = value.ToLocalTime(); __DatoNotatSpecified = true; }
		}

		[XmlIgnore()]
		public Foresporsel Foresporsel {
			get	{
				if (__Foresporsel == null) {
					__Foresporsel = new Foresporsel();
					}	
				return __Foresporsel;
			}
			set  { __Foresporsel = value; }
		}

		/// <summary>
		/// Creating the list on read also makes RollerRelatertNotatEnumerator non-null, although an
		/// empty list still writes no elements.
		/// </summary>
		[XmlIgnore()]
		public RollerRelatertNotatCollection RollerRelatertNotatCollection {
			get	{
				if (__RollerRelatertNotatCollection == null) {
					__RollerRelatertNotatCollection = new RollerRelatertNotatCollection();
					}	
				return __RollerRelatertNotatCollection;
			}
			set  { __RollerRelatertNotatCollection = value; }
		}


		/// <summary>
		/// Pre-fills the date with the current local time but leaves the Specified flag false, so
		/// an untouched note writes no DatoNotat.
		/// </summary>
		public Notat ()
		{
			__DatoNotat = System.DateTime.Now;
		}

	}

}
