// Takst, EEA and BetaltEgenandel of the KITH BehandlerKrav (bkm 2006-12-20) classes, as the fields that
// Behandling, Patient and Enkeltregning declare and IBehandlerKravHandler's Add/Get members use them.
#pragma warning disable 1591
using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	/// <summary>
	/// One tariff line: the tariff code, how many times it was used and its value.
	/// </summary>
	[XmlTypeAttribute(TypeName="Takst")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class Takst
	{
		[XmlElementAttribute(ElementName="Kode", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Kode;

		[XmlElementAttribute(ElementName="Antall", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="int")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public int __Antall;

		[XmlElementAttribute(ElementName="Verdi", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(MO))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public MO __Verdi;
	}

	/// <summary>
	/// EEA card data of a patient insured in another EEA country.
	/// </summary>
	[XmlTypeAttribute(TypeName="EEA")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class EEA
	{
		[XmlElementAttribute(ElementName="Dokument", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Dokument;

		[XmlElementAttribute(ElementName="KortId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __KortId;

		[XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Id;

		[XmlElementAttribute(ElementName="TrygdekontorNavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __TrygdekontorNavn;

		[XmlElementAttribute(ElementName="TrygdekontorNr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __TrygdekontorNr;

		[XmlElementAttribute(ElementName="GyldighetFra", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __GyldighetFra;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __GyldighetFraSpecified;

		[XmlElementAttribute(ElementName="Gyldighet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __Gyldighet;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __GyldighetSpecified;
	}

	/// <summary>
	/// Whether the patient's own share is paid, and whether this bill corrects an earlier one.
	/// </summary>
	[XmlTypeAttribute(TypeName="BetaltEgenandel")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class BetaltEgenandel
	{
		[XmlElementAttribute(ElementName="Korrigering", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __Korrigering;

		[XmlElementAttribute(ElementName="ErBetalt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __ErBetalt;
	}
}
