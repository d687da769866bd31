/*
 * Maps the Person element of the dialog message for XmlSerializer, keeping the serialized state in
 * the double-underscore fields with XmlIgnore properties over them. PersonIdentCollection and
 * IdentCollection both use __IdentCollection, but only IdentCollection creates the list when it is
 * missing. The Ident and TeleCom lists each get a cached enumerator. The birth date is written
 * only after a setter runs or after it was read in.
 */
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	
	[System.Serializable()]
	[XmlRoot(ElementName = "Person", Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable = false)]
	public class Person : IAddressTarget, IPersonIdentCollectionParent, ITelecomCollectionParent {
		[XmlElement(ElementName="GivenName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __GivenName;
		[XmlElement(ElementName="MiddleName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __MiddleName;
		[XmlElement(ElementName="FamilyName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __FamilyName;
		[XmlElement(ElementName="DateOfBirth", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __DateOfBirth;
		/// <summary>
		/// Paired with __DateOfBirth by XmlSerializer's Specified naming rule; while it is false
		/// the birth date is left out.
		/// </summary>
		[XmlIgnore()]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __DateOfBirthSpecified;
		[XmlElement(Type=typeof(CS), ElementName="Sex", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CS __Sex;
		[XmlElement(Type=typeof(CS), ElementName="Nationality", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CS __Nationality;
		/// <summary>
		/// Written as Ident siblings directly under Person, with no wrapper element.
		/// </summary>
		[XmlElement(Type=typeof(Ident), ElementName="Ident", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public IdentCollection __IdentCollection;
		[XmlElement(Type=typeof(Address), ElementName="Address", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Address __Address;
		[XmlElement(Type=typeof(TeleCom), ElementName="TeleCom", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TeleComCollection __TeleComCollection;
		/// <summary>
		/// Each cached enumerator is created once by its property and never refreshed, even if the
		/// list is replaced.
		/// </summary>
		System.Collections.IEnumerator _identEnumerator;
		System.Collections.IEnumerator _telecomEnumerator;

		[XmlIgnore()]
		public Address Address
		{
			get { return __Address; }
			set { __Address = value; }
		}

		/// <summary>
		/// Returns null when no list exists instead of creating one, so reading here has no side
		/// effect but callers must handle null.
		/// </summary>
		[XmlIgnore()]
		public IdentCollection PersonIdentCollection {
			get	{
				
				return __IdentCollection;
			}
			set  { __IdentCollection = value; }
		}

		/// <summary>
		/// Returns null while there is no Ident list. Later calls return the same enumerator as it
		/// was left, so a second walk resumes where the last one stopped unless Reset is called.
		/// </summary>
		[XmlIgnore()]
		public System.Collections.IEnumerator PersonIdentEnumerator
		{
			get
			{ 
				if ( __IdentCollection == null)
				{
					return null;
				}
				if ( _identEnumerator == null)
				{
					_identEnumerator = __IdentCollection.GetEnumerator();
				}
				return _identEnumerator;
			}
		}

		/// <summary>
		/// No lazy creation here: this stays null until a list is assigned, so a list must be set
		/// before TeleCom entries can be added.
		/// </summary>
		[XmlIgnore()]
		public TeleComCollection TeleComCollection {
			get	{
				
				return __TeleComCollection;
			}
			set  { __TeleComCollection = value; }
		}

		/// <summary>
		/// Same caching rule as PersonIdentEnumerator, applied to the TeleCom list.
		/// </summary>
		[XmlIgnore()]
		public System.Collections.IEnumerator TeleComEnumerator
		{
			get
			{ 
				if ( __TeleComCollection == null)
				{
					return null;
				}
				if ( _telecomEnumerator == null)
				{
					_telecomEnumerator = __TeleComCollection.GetEnumerator();
				}
				return _telecomEnumerator;
			}
		}

		[XmlIgnore()]
		public System.DateTime DateOfBirth
		{
			get { return __DateOfBirth; }
			set { __DateOfBirth = value; __DateOfBirthSpecified = true; }
		}

		/// <summary>
		/// Converts through UTC, and since only the date is written this can shift the day. For
		/// example, on a UTC+2 machine, setting 23:30 UTC stores 01:30 local on the next day.
		/// </summary>
		[XmlIgnore()]
		public System.DateTime DateOfBirthUtc
		{
			get { return __DateOfBirth.ToUniversalTime(); }
			set { __DateOfBirth = value.ToLocalTime(); __DateOfBirthSpecified = true; }
		}

		/// <summary>
		/// Reading Sex or Nationality creates an empty CS when it is missing, which then appears as
		/// an element in the output.
		/// </summary>
		[XmlIgnore()]
		public CS Sex {
			get	{
				if (__Sex == null) {
					__Sex = new CS();
					}	
				return __Sex;
			}
			set  { __Sex = value; }
		}

		[XmlIgnore()]
		public CS Nationality {
			get	{
				if (__Nationality == null) {
					__Nationality = new CS();
					}	
				return __Nationality;
			}
			set  { __Nationality = value; }
		}

		/// <summary>
		/// Creates the list on first read, so this is the property to add identifiers through.
		/// </summary>
		[XmlIgnore()]
		public IdentCollection IdentCollection {
			get	{
				if (__IdentCollection == null) {
					__IdentCollection = new IdentCollection();
					}	
				return __IdentCollection;
			}
			set  { __IdentCollection = value; }
		}


		/// <summary>
		/// Sets the birth date to now but leaves it unspecified, so nothing is written until a
		/// DateOfBirth setter runs.
		/// </summary>
		public Person ()
		{
			__DateOfBirth = System.DateTime.Now;
		}

	}

}
