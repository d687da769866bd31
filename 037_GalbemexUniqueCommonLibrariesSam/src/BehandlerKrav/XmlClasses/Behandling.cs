/*
 * XML model for one treatment (Behandling) inside an Enkeltregning. It holds coded values as CS,
 * diagnoses as CV lists, tooth and takst lists, referral and operation data, and a SumKrav total.
 * Optional value-type fields each pair with a Specified flag that decides whether the element is
 * written. Each of the four lists has an ArrayList property that goes through
 * CollectionHelper.Copy and an enumerator property that keeps its own cached enumerator field.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlRootAttribute(ElementName="Behandling", IsNullable=false)]
	[Serializable]
	public class Behandling
	{
		[XmlElementAttribute(ElementName="KodeEgenandel", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __KodeEgenandel;

		/// <summary>
		/// The list is written as repeated Diagnose elements with no wrapper. HenvisningsDiagnose,
		/// Tann and Takst below are flattened the same way.
		/// </summary>
		[XmlElementAttribute(ElementName="Diagnose", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CV))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CVCollection __DiagnoseCollection;

		[XmlElementAttribute(ElementName="TilsagnTK", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __TilsagnTK;

		[XmlElementAttribute(ElementName="Sykdomslistepunkt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Sykdomslistepunkt;

		/// <summary>
		/// DataType="date" makes the serializer write only the date part. Any time of day in the
		/// DateTime is dropped on output.
		/// </summary>
		[XmlElementAttribute(ElementName="HenvisningsDato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __HenvisningsDato;

		/// <summary>
		/// XmlSerializer pairs this flag with __HenvisningsDato by its name. The date is written
		/// only while the flag is true, and the flag is set to true when the element is read.
		/// </summary>
		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __HenvisningsDatoSpecified;

		[XmlElementAttribute(ElementName="HenvisningsId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __HenvisningsId;

		[XmlElementAttribute(ElementName="HenvisningsDiagnose", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CV))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CVCollection __HenvisningsDiagnoseCollection;

		[XmlElementAttribute(ElementName="OperasjonsDato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public DateTime __OperasjonsDato;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __OperasjonsDatoSpecified;

		/// <summary>
		/// Both an absent BehandlingsNr and an explicit 0 leave the int at 0. Only
		/// __BehandlingsNrSpecified tells the two cases apart.
		/// </summary>
		[XmlElementAttribute(ElementName="BehandlingsNr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="int")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public int __BehandlingsNr;

		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __BehandlingsNrSpecified;

		[XmlElementAttribute(ElementName="RelatertBehandler", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __RelatertBehandler;

		[XmlElementAttribute(ElementName="Moderasjonskode", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Moderasjonskode;

		[XmlElementAttribute(ElementName="Behandlingsform", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CS __Behandlingsform;

		[XmlElementAttribute(ElementName="Tann", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(CS))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CSCollection __TannCollection;

		[XmlElementAttribute(ElementName="Takst", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(Takst))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public TakstCollection __TakstCollection;

		[XmlElementAttribute(ElementName="SumKrav", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Type=typeof(SumKrav))]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public SumKrav __SumKrav;

		/// <summary>
		/// There is one cached enumerator per list, so enumerating diagnoses does not disturb the
		/// enumerator state of the takst or tooth lists.
		/// </summary>
		private IEnumerator _diagnoseEnum;

		private IEnumerator _henvisningsDiagnoseEnum;

		private IEnumerator _takstEnum;

		private IEnumerator _tannEnum;

		public Behandling()
		{
			// Both dates start at the construction time. They still stay out of the XML until the
			// matching Specified flag is set, so a caller must set the date and the flag together.
			__HenvisningsDato = System.DateTime.Now;
			__OperasjonsDato = System.DateTime.Now;
		}

		[XmlIgnore()]
		public ArrayList DiagnoseCollection
		{
			get
			{
				return __DiagnoseCollection;
			}
			set
			{
				// The backing field is passed by ref, so the helper may swap in a different
				// collection instance.
				CollectionHelper.Copy(value, ref __DiagnoseCollection);
			}
		}

		[XmlIgnore()]
		public IEnumerator DiagnoseEnumerator
		{
			get
			{
				// The cached _diagnoseEnum goes in by ref, so each call can see and update the
				// enumerator left by the one before.
				return CollectionHelper.GetEnumerator(__DiagnoseCollection, ref _diagnoseEnum);
			}
		}

		[XmlIgnore()]
		public ArrayList HenvisningsDiagnoseCollection
		{
			get
			{
				return __HenvisningsDiagnoseCollection;
			}
			set
			{
				CollectionHelper.Copy(value, ref __HenvisningsDiagnoseCollection);
			}
		}

		[XmlIgnore()]
		public IEnumerator HenvisningsDiagnoseEnumerator
		{
			get
			{
				return CollectionHelper.GetEnumerator(__HenvisningsDiagnoseCollection, ref _henvisningsDiagnoseEnum);
			}
		}

		[XmlIgnore()]
		public ArrayList TakstCollection
		{
			get
			{
				return __TakstCollection;
			}
			set
			{
				CollectionHelper.Copy(value, ref __TakstCollection);
			}
		}

		[XmlIgnore()]
		public IEnumerator TakstEnumerator
		{
			get
			{
				return CollectionHelper.GetEnumerator(__TakstCollection, ref _takstEnum);
			}
		}

		[XmlIgnore()]
		public ArrayList TannCollection
		{
			get
			{
				return __TannCollection;
			}
			set
			{
				CollectionHelper.Copy(value, ref __TannCollection);
			}
		}

		[XmlIgnore()]
		public IEnumerator TannEnumerator
		{
			get
			{
				return CollectionHelper.GetEnumerator(__TannCollection, ref _tannEnum);
			}
		}
	}
}
