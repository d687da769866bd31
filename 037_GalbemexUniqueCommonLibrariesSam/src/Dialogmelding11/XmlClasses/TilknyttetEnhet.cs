/*
 * Maps the TilknyttetEnhet element for XmlSerializer: a contact organisation, a remark, a
 * healthcare professional and a person. Each is stored in a public field and reached through an
 * XmlIgnore property. The three object-valued properties create an empty child on first read, so
 * reading one is enough to make its element appear in the output. To test for presence without
 * that side effect, check the double-underscore field instead.
 */
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	
	[System.Serializable()]
	[XmlRoot(ElementName = "TilknyttetEnhet", Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable = false)]
	public class TilknyttetEnhet {
		[XmlElement(Type=typeof(Organisation), ElementName="Kontaktenhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Organisation __Kontaktenhet;
		[XmlElement(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Merknad;
		[XmlElement(Type=typeof(HealthcareProfessional), ElementName="HealthcareProfessional", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public HealthcareProfessional __HealthcareProfessional;
		[XmlElement(Type=typeof(Person), ElementName="Person", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Person __Person;

		[XmlIgnore()]
		public Organisation Kontaktenhet {
			get	{
				if (__Kontaktenhet == null) {
					__Kontaktenhet = new Organisation();
					}	
				return __Kontaktenhet;
			}
			set  { __Kontaktenhet = value; }
		}

		/// <summary>
		/// Plain text with no lazy default; a null value leaves the element out.
		/// </summary>
		[XmlIgnore()]
		public string Merknad
		{
			get { return __Merknad; }
			set { __Merknad = value; }
		}

		/// <summary>
		/// Unlike RollerRelatertNotat, this property takes the concrete HealthcareProfessional type
		/// and does no interface conversion.
		/// </summary>
		[XmlIgnore()]
		public HealthcareProfessional HealthcareProfessional {
			get	{
				if (__HealthcareProfessional == null) {
					__HealthcareProfessional = new HealthcareProfessional();
					}	
				return __HealthcareProfessional;
			}
			set  { __HealthcareProfessional = value; }
		}

		[XmlIgnore()]
		public Person Person {
			get	{
				if (__Person == null) {
					__Person = new Person();
					}	
				return __Person;
			}
			set  { __Person = value; }
		}


		/// <summary>
		/// Leaves every field null, so a new instance serializes as an empty element until
		/// something is set or read.
		/// </summary>
		public TilknyttetEnhet ()
		{
		}

	}

}
