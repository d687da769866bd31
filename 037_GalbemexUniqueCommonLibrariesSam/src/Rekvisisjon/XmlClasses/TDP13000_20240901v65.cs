/*
 * Maps XML about analysed material, collected samples, measures, pretreatment, locations and extra
 * ids onto classes that XmlSerializer reads and writes. Each element lives in a public
 * double-underscore field carrying its XmlElement mapping, and a same-named property marked
 * XmlIgnore wraps that field, so the serializer binds only the fields. Getters of class-typed and
 * collection members create an empty instance when the field is null, while string members stay
 * null until set. Since null fields are left out when writing, reading such a property is enough
 * to add its element to later output. AnalysedSubject holds five of the other classes, and
 * Location holds SubLocation.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.XmlClasses
{
	#pragma warning disable 1591

	using System.Xml.Serialization;
	using System;
	using System.Xml.Schema;
	using System.ComponentModel;

	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="AnalysedSubject", IsNullable=false)]
	public class AnalysedSubject
	{
		
		/// <summary>
		/// Form Qualified keeps the element in the same namespace as its parent, and IsNullable
		/// false means a null field is left out rather than written with xsi:nil; every member in
		/// these classes uses this pair. EditorBrowsable Advanced hides the field from completion
		/// lists when advanced members are hidden, which steers callers to the property.
		/// </summary>
		[XmlElementAttribute(Type=typeof(RequestedSubject),ElementName="RequestedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public RequestedSubject __RequestedSubject;
		
		[XmlElementAttribute(Type=typeof(CollectedSample),ElementName="CollectedSample", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CollectedSample __CollectedSample;
		
		/// <summary>
		/// Each class-typed field like this is written only while it is non-null, so an
		/// AnalysedSubject read from XML without this element keeps it null until the property
		/// getter runs.
		/// </summary>
		[XmlElementAttribute(Type=typeof(CollectedStudyProduct),ElementName="CollectedStudyProduct", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CollectedStudyProduct __CollectedStudyProduct;
		
		/// <summary>
		/// Type holds plain text while TypeCoded holds a CV element; nothing in this class links
		/// the two, and each is written only when its own field is non-null.
		/// </summary>
		[XmlElementAttribute(ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Type;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="TypeCoded", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __TypeCoded;
		
		[XmlElementAttribute(ElementName="IdByRequester", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __IdByRequester;
		
		[XmlElementAttribute(ElementName="IdByServProv", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __IdByServProv;
		
		[XmlElementAttribute(ElementName="PreservMaterial", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __PreservMaterial;
		
		[XmlElementAttribute(Type=typeof(Comment),ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Comment __Comment;
		
		[XmlElementAttribute(ElementName="AnatomicalOrigin", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __AnatomicalOrigin;
		
		/// <summary>
		/// XmlSerializer maps the xs:integer data type to string, so a count such as 3 is held as
		/// the text "3" and callers convert it themselves.
		/// </summary>
		[XmlElementAttribute(ElementName="Number", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="integer")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Number;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="SampleCollInd", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __SampleCollInd;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="SampleCollProc", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __SampleCollProc;
		
		/// <summary>
		/// Type names string although the field is SampleHandlingCollection; XmlSerializer accepts
		/// that pairing when the field is a collection of strings, and then writes one
		/// SampleHandling element per item directly under AnalysedSubject, with no wrapping
		/// element.
		/// </summary>
		[XmlElementAttribute(Type=typeof(string),ElementName="SampleHandling", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public SampleHandlingCollection __SampleHandlingCollection;
		
		/// <summary>
		/// As with SampleHandling, the Type here is the item type, so each item in the collection
		/// becomes its own SubjectMeasures element.
		/// </summary>
		[XmlElementAttribute(Type=typeof(SubjectMeasures),ElementName="SubjectMeasures", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public SubjectMeasuresCollection __SubjectMeasuresCollection;
		
		/// <summary>
		/// The class holds a field of its own type, so one AnalysedSubject can nest another as deep
		/// as the document goes; a null field ends the chain when writing.
		/// </summary>
		[XmlElementAttribute(Type=typeof(AnalysedSubject),ElementName="AnalysedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public AnalysedSubject __AnalysedSubject;
		
		[XmlElementAttribute(Type=typeof(Pretreatment),ElementName="Pretreatment", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Pretreatment __Pretreatment;
		
		/// <remarks/>
		[XmlIgnore()]
		public RequestedSubject RequestedSubject
		{
			get
			{
				// After reading XML with no RequestedSubject, the field is null; reading
				// RequestedSubject.Priority then creates both the RequestedSubject and its CS, and
				// serializing again writes a RequestedSubject element with an empty Priority
				// inside. The property never returns null, even after null was assigned.
				if (__RequestedSubject==null) {__RequestedSubject = new RequestedSubject();}
				return __RequestedSubject;
			}
			set
			{
				// The value is stored as given, null included, which drops the element from output
				// until a getter recreates it.
				__RequestedSubject = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public CollectedSample CollectedSample
		{
			get
			{
				if (__CollectedSample==null) {__CollectedSample = new CollectedSample();}
				return __CollectedSample;
			}
			set
			{
				__CollectedSample = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public CollectedStudyProduct CollectedStudyProduct
		{
			get
			{
				if (__CollectedStudyProduct==null) {__CollectedStudyProduct = new CollectedStudyProduct();}
				return __CollectedStudyProduct;
			}
			set
			{
				__CollectedStudyProduct = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string Type
		{
			get
			{
				// String members have no lazy creation: a missing Type element reads back as null,
				// and assigning an empty string writes an empty element instead of leaving it out.
				return __Type;
			}
			set
			{
				__Type = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TypeCoded
		{
			get
			{
				// Creating the CV here marks TypeCoded as present, so merely checking it for
				// content makes the next output carry a TypeCoded element next to any Type text.
				if (__TypeCoded==null) {__TypeCoded = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();}
				return __TypeCoded;
			}
			set
			{
				__TypeCoded = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string IdByRequester
		{
			get
			{
				return __IdByRequester;
			}
			set
			{
				__IdByRequester = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string IdByServProv
		{
			get
			{
				return __IdByServProv;
			}
			set
			{
				__IdByServProv = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string PreservMaterial
		{
			get
			{
				return __PreservMaterial;
			}
			set
			{
				__PreservMaterial = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Comment Comment
		{
			get
			{
				if (__Comment==null) {__Comment = new Comment();}
				return __Comment;
			}
			set
			{
				__Comment = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string AnatomicalOrigin
		{
			get
			{
				return __AnatomicalOrigin;
			}
			set
			{
				__AnatomicalOrigin = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string Number
		{
			get
			{
				// Returns the raw text, so a missing Number gives null, not zero.
				return __Number;
			}
			set
			{
				__Number = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS SampleCollInd
		{
			get
			{
				if (__SampleCollInd==null) {__SampleCollInd = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __SampleCollInd;
			}
			set
			{
				__SampleCollInd = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV SampleCollProc
		{
			get
			{
				if (__SampleCollProc==null) {__SampleCollProc = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();}
				return __SampleCollProc;
			}
			set
			{
				__SampleCollProc = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public SampleHandlingCollection SampleHandlingCollection
		{
			get
			{
				// The getter hands back the stored instance rather than a copy, so items added
				// through it go straight into the field the serializer writes.
				if (__SampleHandlingCollection==null) {__SampleHandlingCollection = new SampleHandlingCollection();}
				return __SampleHandlingCollection;
			}
			set
			{
				__SampleHandlingCollection = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public SubjectMeasuresCollection SubjectMeasuresCollection
		{
			get
			{
				if (__SubjectMeasuresCollection==null) {__SubjectMeasuresCollection = new SubjectMeasuresCollection();}
				return __SubjectMeasuresCollection;
			}
			set
			{
				__SubjectMeasuresCollection = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Pretreatment Pretreatment
		{
			get
			{
				// Pretreatment is created empty on first read like the other class-typed members,
				// so code testing whether the message had one must look at __Pretreatment.
				if (__Pretreatment==null) {__Pretreatment = new Pretreatment();}
				return __Pretreatment;
			}
			set
			{
				__Pretreatment = value;
			}
		}
	}
	
	
	
	
	
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="CollectedStudyProduct", IsNullable=false)]
	public class CollectedStudyProduct
	{
		
		/// <summary>
		/// Only ProducedDate among these three members is created lazily; Type and RefRelatedProd
		/// stay null until assigned and are then written as text.
		/// </summary>
		[XmlElementAttribute(ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Type;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS),ElementName="ProducedDate", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __ProducedDate;
		
		/// <summary>
		/// Held as free text; no lookup against other elements happens here.
		/// </summary>
		[XmlElementAttribute(ElementName="RefRelatedProd", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __RefRelatedProd;
		
		/// <remarks/>
		[XmlIgnore()]
		public string Type
		{
			get
			{
				return __Type;
			}
			set
			{
				__Type = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS ProducedDate
		{
			get
			{
				// Reading ProducedDate on a product that had none gives an empty TS object instead
				// of null, so testing for a missing date means comparing __ProducedDate with null,
				// not the property.
				if (__ProducedDate==null) {__ProducedDate = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS();}
				return __ProducedDate;
			}
			set
			{
				__ProducedDate = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string RefRelatedProd
		{
			get
			{
				return __RefRelatedProd;
			}
			set
			{
				__RefRelatedProd = value;
			}
		}
	}
	
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="CollectedSample", IsNullable=false)]
	public class CollectedSample
	{
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS),ElementName="CollectedDate", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __CollectedDate;
		
		[XmlElementAttribute(ElementName="CollectorComment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __CollectorComment;
		
		/// <summary>
		/// The field is a CVCollection while Type names CV, so each CV item is written as its own
		/// CollectorsCommentCoded element; the element name differs from the field name.
		/// </summary>
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="CollectorsCommentCoded", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public CVCollection __CollectorsCommentCodedCollection;
		
		[XmlElementAttribute(ElementName="Logistics", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Logistics;
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS CollectedDate
		{
			get
			{
				if (__CollectedDate==null) {__CollectedDate = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS();}
				return __CollectedDate;
			}
			set
			{
				__CollectedDate = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string CollectorComment
		{
			get
			{
				return __CollectorComment;
			}
			set
			{
				__CollectorComment = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public CVCollection CollectorsCommentCodedCollection
		{
			get
			{
				// An empty CVCollection is created here, so callers can add coded comments without
				// first checking for null.
				if (__CollectorsCommentCodedCollection==null) {__CollectorsCommentCodedCollection = new CVCollection();}
				return __CollectorsCommentCodedCollection;
			}
			set
			{
				__CollectorsCommentCodedCollection = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string Logistics
		{
			get
			{
				return __Logistics;
			}
			set
			{
				__Logistics = value;
			}
		}
	}
	
	
	
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="RequestedSubject", IsNullable=false)]
	public class RequestedSubject
	{
		
		/// <summary>
		/// Both members of this class are class-typed, so reading either property always yields an
		/// object, and the class gains that child element on the next write.
		/// </summary>
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Priority", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Priority;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS),ElementName="ReqDate", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __ReqDate;
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Priority
		{
			get
			{
				if (__Priority==null) {__Priority = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __Priority;
			}
			set
			{
				__Priority = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS ReqDate
		{
			get
			{
				// Example: a new RequestedSubject whose ReqDate is read once and never filled
				// still serializes with a ReqDate element, built from a fresh TS object.
				if (__ReqDate==null) {__ReqDate = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS();}
				return __ReqDate;
			}
			set
			{
				__ReqDate = value;
			}
		}
	}
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="SubjectMeasures", IsNullable=false)]
	public class SubjectMeasures
	{
		
		/// <summary>
		/// TypeQuantity is text paired with the Quantity element in the same item; nothing here
		/// enforces that one is set when the other is.
		/// </summary>
		[XmlElementAttribute(ElementName="TypeQuantity", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __TypeQuantity;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ),ElementName="Quantity", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __Quantity;
		
		/// <remarks/>
		[XmlIgnore()]
		public string TypeQuantity
		{
			get
			{
				return __TypeQuantity;
			}
			set
			{
				__TypeQuantity = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ Quantity
		{
			get
			{
				// Quantity is created on first read, so a measure with only TypeQuantity set gains
				// an empty Quantity once the property has been touched.
				if (__Quantity==null) {__Quantity = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ();}
				return __Quantity;
			}
			set
			{
				__Quantity = value;
			}
		}
	}
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="Pretreatment", IsNullable=false)]
	public class Pretreatment
	{
		
		/// <summary>
		/// Heading maps to a CS element and TextResultValue to text; the heading object appears on
		/// first read, the text stays null until set.
		/// </summary>
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Heading;
		
		[XmlElementAttribute(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __TextResultValue;
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Heading
		{
			get
			{
				// The new CS is stored in the field before it is returned, so later reads and the
				// serializer see the same instance.
				if (__Heading==null) {__Heading = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __Heading;
			}
			set
			{
				__Heading = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string TextResultValue
		{
			get
			{
				return __TextResultValue;
			}
			set
			{
				__TextResultValue = value;
			}
		}
	}
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="Location", IsNullable=false)]
	public class Location
	{
		
		/// <summary>
		/// Here Type maps to a CS element, whereas AnalysedSubject maps its element named Type to a
		/// string, so the same element name carries different content per class and values cannot
		/// be copied across without conversion.
		/// </summary>
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
		
		[XmlElementAttribute(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Description;
		
		/// <summary>
		/// Each SubLocation in the collection becomes its own SubLocation element directly under
		/// Location.
		/// </summary>
		[XmlElementAttribute(Type=typeof(SubLocation),ElementName="SubLocation", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public SubLocationCollection __SubLocationCollection;
		
		[XmlElementAttribute(Type=typeof(Address),ElementName="Address", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Address __Address;
		
		[XmlElementAttribute(Type=typeof(Inst),ElementName="Inst", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Inst __Inst;
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Type
		{
			get
			{
				if (__Type==null) {__Type = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __Type;
			}
			set
			{
				__Type = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string Description
		{
			get
			{
				return __Description;
			}
			set
			{
				__Description = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public SubLocationCollection SubLocationCollection
		{
			get
			{
				if (__SubLocationCollection==null) {__SubLocationCollection = new SubLocationCollection();}
				return __SubLocationCollection;
			}
			set
			{
				__SubLocationCollection = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Address Address
		{
			get
			{
				// Address and Inst follow the same rule as the other class-typed members: the
				// first read stores a new empty object, which then appears in the output.
				if (__Address==null) {__Address = new Address();}
				return __Address;
			}
			set
			{
				__Address = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Inst Inst
		{
			get
			{
				if (__Inst==null) {__Inst = new Inst();}
				return __Inst;
			}
			set
			{
				__Inst = value;
			}
		}
	}
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="SubLocation", IsNullable=false)]
	public class SubLocation
	{
		
		/// <summary>
		/// SubLocation pairs a coded Type with a Place given as text; only Type is created lazily.
		/// </summary>
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
		
		[XmlElementAttribute(ElementName="Place", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Place;
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Type
		{
			get
			{
				if (__Type==null) {__Type = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __Type;
			}
			set
			{
				__Type = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public string Place
		{
			get
			{
				return __Place;
			}
			set
			{
				__Place = value;
			}
		}
	}
	
	/// <remarks/>
	[Serializable()]
	[XmlRootAttribute(ElementName="AdditionalId", IsNullable=false)]
	public class AdditionalId
	{
		
		/// <summary>
		/// Id is text and stays null until set, while Type is created on first read, so an
		/// AdditionalId where only Type was touched serializes with a Type element and no Id.
		/// </summary>
		[XmlElementAttribute(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __Id;
		
		[XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified)]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
		
		/// <remarks/>
		[XmlIgnore()]
		public string Id
		{
			get
			{
				return __Id;
			}
			set
			{
				__Id = value;
			}
		}
		
		/// <remarks/>
		[XmlIgnore()]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Type
		{
			get
			{
				// The new CS is stored in the field before it is returned, so repeated reads give
				// the same object rather than a fresh one each time.
				if (__Type==null) {__Type = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();}
				return __Type;
			}
			set
			{
				__Type = value;
			}
		}
	}
	
	#pragma warning restore 1591
}
