/*
 * XML model for the patient in a bill: name parts, coded sex, nationality and Norway-worker
 * status, an Ident, an optional birth date, EEA data and a phone number.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlRootAttribute(ElementName="Patient", IsNullable=false)]
	[Serializable]
	public class Patient
	{
		[XmlElementAttribute(ElementName="FamilyName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __FamilyName;

		[XmlElementAttribute(ElementName="MiddleName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __MiddleName;

		[XmlElementAttribute(ElementName="GivenName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __GivenName;

		/// <summary>
		/// Sex, Nationality and ArbeidstagerNorge are CS elements, so each is written with V and DN
		/// attributes. Each is omitted while null.
		/// </summary>
		[XmlElementAttribute(ElementName="Sex", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Sex;

		[XmlElementAttribute(ElementName="Nationality", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Nationality;

		/// <summary>
		/// Ident is nested as an element. Its TypeId property creates an empty CV when it is read.
		/// </summary>
		[XmlElementAttribute(ElementName="Ident", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Ident))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Ident __Ident;

		/// <summary>
		/// DataType="date" writes only the calendar date of the birth date.
		/// </summary>
		[XmlElementAttribute(ElementName="DateOfBirth", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __DateOfBirth;

		/// <summary>
		/// The birth date is written only while this flag is true. Reading a document sets it to
		/// true when a DateOfBirth element is present.
		/// </summary>
		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __DateOfBirthSpecified;

		[XmlElementAttribute(ElementName="ArbeidstagerNorge", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __ArbeidstagerNorge;

		[XmlElementAttribute(ElementName="EEA", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(EEA))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public EEA __EEA;

		[XmlElementAttribute(ElementName="Phone", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Phone;

		public Patient()
		{
			// The birth date defaults to the construction time, which is not a real birth date.
			// __DateOfBirthSpecified must be set together with the actual value before
			// serializing.
			__DateOfBirth = System.DateTime.Now;
		}
	}

}
