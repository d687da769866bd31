/*
 * Maps the RollerRelatertNotat element for XmlSerializer, holding two CV codes plus optional
 * TilknyttetEnhet, HealthcareProfessional and Person children. The professional is exposed through
 * the IHealthcareProfessional interface. It is turned into the concrete class on assignment,
 * because the serialized field can only hold that type.
 */
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	
	[System.Serializable()]
	[XmlRoot(ElementName = "RollerRelatertNotat", Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable = false)]
	public class RollerRelatertNotat : IHealthcareProfessionalParent, IPersonTarget {
		/// <summary>
		/// RolleNotat and RoleToPatient have no wrapping properties, so code sets these fields
		/// directly.
		/// </summary>
		[XmlElement(Type=typeof(CV), ElementName="RolleNotat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CV __RolleNotat;
		[XmlElement(Type=typeof(CV), ElementName="RoleToPatient", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CV __RoleToPatient;
		[XmlElement(Type=typeof(TilknyttetEnhet), ElementName="TilknyttetEnhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TilknyttetEnhet __TilknyttetEnhet;
		[XmlElement(Type=typeof(HealthcareProfessional), ElementName="HealthcareProfessional", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public HealthcareProfessional __HealthcareProfessional;
		[XmlElement(Type=typeof(Person), ElementName="Person", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Person __Person;

		/// <summary>
		/// A HealthcareProfessional instance is stored as is, and null clears the field. Any other
		/// implementation is passed through ConvertToType to obtain the concrete type the field
		/// needs.
		/// </summary>
		[XmlIgnore()]
		public IHealthcareProfessional HealthcareProfessional
		{
			get { return __HealthcareProfessional; }
			set { if (value is HealthcareProfessional || value == null) __HealthcareProfessional = value as HealthcareProfessional; else __HealthcareProfessional = value.ConvertToType<HealthcareProfessional>(); }
		}

		/// <summary>
		/// Returns a new instance that is not attached to this object; assign it to
		/// HealthcareProfessional to include it in the element.
		/// </summary>
		public IHealthcareProfessional CreateHealthcareProfessional() 
		{
			return new HealthcareProfessional();
		}


		/// <summary>
		/// Unlike TilknyttetEnhet, this has no lazy creation, so it can return null and reading it
		/// adds nothing to the output.
		/// </summary>
		[XmlIgnore()]
		public Person Person
		{
			get { return __Person; }
			set { __Person = value; }
		}

		/// <summary>
		/// Reading creates an empty TilknyttetEnhet if none is set, which then shows up in the
		/// serialized output.
		/// </summary>
		[XmlIgnore()]
		public TilknyttetEnhet TilknyttetEnhet {
			get	{
				if (__TilknyttetEnhet == null) {
					__TilknyttetEnhet = new TilknyttetEnhet();
					}	
				return __TilknyttetEnhet;
			}
			set  { __TilknyttetEnhet = value; }
		}


		public RollerRelatertNotat ()
		{
		}

	}

}
