/*
 * Maps a PatRelperson XML element to public fields for XmlSerializer: text fields, TS and CS
 * fields, a nested Relation, an Address and a Consent. The Consent and Address properties read and
 * write the same fields the serializer uses, so a value set through either one is what gets
 * written. The type implements IConsentParent and IAddressParent, and PatRelpersonCollection
 * groups its instances. Every element is optional: a null field drops its element, and a missing
 * element leaves the field null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	using System.Xml.Serialization;
	using System;
	using System.Xml.Schema;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.CodeDom.Compiler;


	[Serializable]
	[System.Xml.Serialization.XmlRootAttribute(ElementName="PatRelperson", IsNullable=false)]
	public class PatRelperson : IConsentParent, IAddressParent {
		
		[System.Xml.Serialization.XmlElementAttribute("Description", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Description;
		
		/// <summary>
		/// DateOfBirth is typed TS. A null value omits the element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("DateOfBirth", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __DateOfBirth;
		
		/// <summary>
		/// Sex, Occupation and EthnicBelonging each use CS and are written only when set.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Sex", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Sex;
		
		[System.Xml.Serialization.XmlElementAttribute("Occupation", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Occupation;
		
		/// <summary>
		/// Role is plain text and is separate from the Relation element below. Nothing keeps the
		/// two consistent.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Role", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Role;
		
		[System.Xml.Serialization.XmlElementAttribute("EthnicBelonging", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __EthnicBelonging;
		
		[System.Xml.Serialization.XmlElementAttribute("Name", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Name;
		
		/// <summary>
		/// OffId holds the identifier text, and TypeOffId is a separate CS element next to it. The
		/// class does not require that both are set together.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("OffId", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __OffId;
		
		[System.Xml.Serialization.XmlElementAttribute("TypeOffId", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __TypeOffId;
		
		/// <summary>
		/// Relation nests a whole Relation element. When this field is null, that subtree is left
		/// out entirely.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Relation", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.Relation), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.Relation __Relation;
		
		/// <summary>
		/// Address and Consent refer to their types through the using directives instead of fully
		/// qualified names. The typeof argument fixes the type the serializer expects for each
		/// element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Address", typeof(Address), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Address __Address;
		
		[System.Xml.Serialization.XmlElementAttribute("Consent", typeof(Consent), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Consent __Consent;
		
		/// <summary>
		/// XmlIgnore stops this property from being mapped as well, since it would add a second
		/// member for the same element name. The getter and setter only forward to __Consent, which
		/// does the serializing.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		public Consent Consent {
			get {
				return this.__Consent;
			}
			set {
				this.__Consent = value;
			}
		}

		/// <summary>
		/// Like Consent, this property only forwards to __Address and is kept out of serialization,
		/// so the element appears once.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		public Address Address {
			get {
				return this.__Address;
			}
			set {
				this.__Address = value;
			}
		}
	}
}
