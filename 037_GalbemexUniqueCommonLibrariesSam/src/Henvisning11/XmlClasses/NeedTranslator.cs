/*
 * Maps a NeedTranslator XML element to public fields for XmlSerializer, mixing text with values of
 * the Kith types BL, CS and TS. Two fields are declared as schema integers but held as strings, so
 * their values pass through without being parsed. NeedTranslatorCollection groups these objects.
 * Nothing here checks or links the fields, so any mix of null and set fields is written as given.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	using System.Xml.Serialization;
	using System;
	using System.Xml.Schema;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	using System.CodeDom.Compiler;


	[Serializable]
	[System.Xml.Serialization.XmlRootAttribute(ElementName="NeedTranslator", IsNullable=false)]
	public class NeedTranslator {
		
		/// <summary>
		/// DataType "integer" maps to xsd:integer, which XmlSerializer carries in a string. The
		/// text is never turned into a .NET number, so no Int32 range limit applies. Only a numeric
		/// string yields output that fits the declared schema type.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Person", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="integer", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Person;
		
		/// <summary>
		/// IsDeaf and IsBlind share the BL type but are separate optional elements. Null on either
		/// one omits only that element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("IsDeaf", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL __IsDeaf;
		
		[System.Xml.Serialization.XmlElementAttribute("IsBlind", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL __IsBlind;
		
		/// <summary>
		/// Language is typed CS. It is unrelated to the other CS fields, and setting it has no
		/// effect on them.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Language", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Language;
		
		/// <summary>
		/// PreferredTranslator uses the same integer-as-string mapping as Person. Only null drops
		/// the element: an empty string is still written, as an empty element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("PreferredTranslator", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="integer", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __PreferredTranslator;
		
		/// <summary>
		/// TranslatorEndDate is typed TS. When it is null the element is left out, and when the
		/// element is missing on read the field stays null.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("TranslatorEndDate", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __TranslatorEndDate;
		
		/// <summary>
		/// Note is free text. The XML writer escapes markup characters in it, not this class.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Note", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Note;
	}
}
