/*
 * Maps a Medication element with a DrugId, free-text Comment and DosageText, a Status, and three
 * PQ quantities for intended duration, quantity supplied and unit dose. XmlSerializer reads and
 * writes only the double-underscore fields, and the properties are XmlIgnore wrappers. The
 * object-typed properties create an empty instance on first read. The two string properties pass
 * values through unchanged, so a null string stays null and its element is left out.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="Medication", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class Medication
	{
 		/// <summary>
 		/// A null value leaves out DrugId. Any non-null value is written, even an empty CV made by
 		/// the getter.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="DrugId",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __DrugId;

 		/// <summary>
 		/// DataType string maps to xs:string. A null value is omitted, while an empty string writes
 		/// an empty Comment element.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(ElementName="Comment",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Comment;

 		/// <summary>
 		/// Status holds a CS, unlike DrugId, which holds a CV, so the two elements are serialized
 		/// through different types.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Status",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Status;

 		/// <summary>
 		/// The three PQ fields that follow are independent, and setting one never fills in the
 		/// others.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ),ElementName="IntendedDuration",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __IntendedDuration;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ),ElementName="QuantitySupplied",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __QuantitySupplied;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ),ElementName="UnitDose",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __UnitDose;

 		/// <summary>
 		/// Same handling as __Comment: null omits DosageText, and an empty string writes an empty
 		/// element.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(ElementName="DosageText",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __DosageText;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV DrugId
		{
			get
			{
				// Because of lazy creation, merely touching this property makes a DrugId element
				// appear in the output even when nothing in it is filled in.
				if (__DrugId == null)
				{
					__DrugId = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
					return __DrugId;
			}
			set

			{
					__DrugId = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public string Comment
		{
			get

			{
					// There is no lazy creation here. Returning null keeps the Comment element out
					// of the output.
					return __Comment;
			}
			set

			{
					__Comment = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Status
		{
			get
			{
				// Reading Status on a medication that has none adds an empty CS, which is then
				// serialized.
				if (__Status == null)
				{
					__Status = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
				}
					return __Status;
			}
			set

			{
					__Status = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ IntendedDuration
		{
			get
			{
				// Each of the three quantity properties has the same side effect on read: an empty
				// PQ is assigned and later written.
				if (__IntendedDuration == null)
				{
					__IntendedDuration = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ();
				}
					return __IntendedDuration;
			}
			set

			{
					__IntendedDuration = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ QuantitySupplied
		{
			get
			{
				if (__QuantitySupplied == null)
				{
					__QuantitySupplied = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ();
				}
					return __QuantitySupplied;
			}
			set

			{
					__QuantitySupplied = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ UnitDose
		{
			get
			{
				if (__UnitDose == null)
				{
					__UnitDose = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ();
				}
					return __UnitDose;
			}
			set

			{
					__UnitDose = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public string DosageText
		{
			get

			{
					return __DosageText;
			}
			set

			{
					// Assigning null removes DosageText from the next output.
					__DosageText = value;
			}
		}
	}
}
