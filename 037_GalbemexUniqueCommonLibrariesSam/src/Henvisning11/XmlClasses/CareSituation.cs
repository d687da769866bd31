/*
 * Maps one CareSituation XML element to a plain object for XmlSerializer. Each public field
 * becomes one namespace-qualified child element: two hold text and three hold values of the Kith
 * type CS. The class has no logic, so reading and writing depend only on the attributes. A field
 * left null is omitted on write, and a child missing on read leaves its field null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	using System.Xml.Serialization;
	using System;
	using System.Xml.Schema;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	using System.CodeDom.Compiler;


	/// <summary>
	/// Serializable opens the type to runtime serializers apart from the XML mapping. XmlRoot sets
	/// the element name used when an instance is serialized on its own rather than as a child of
	/// another element.
	/// </summary>
	[Serializable]
	[System.Xml.Serialization.XmlRootAttribute(ElementName="CareSituation", IsNullable=false)]
	public class CareSituation {
		
		/// <summary>
		/// EditorBrowsable Advanced hides the double-underscore fields from default code
		/// completion. They stay public because XmlSerializer only maps public members.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Description", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Description;
		
		/// <summary>
		/// CustodyType, CareSituationType and NativeLanguage all use the same CS type, so only the
		/// element name given here tells them apart in the XML.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("CustodyType", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __CustodyType;
		
		/// <summary>
		/// CustodyOwner is free text. An empty string is written as an empty element, while null
		/// leaves the element out.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("CustodyOwner", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __CustodyOwner;
		
		[System.Xml.Serialization.XmlElementAttribute("CareSituationType", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __CareSituationType;
		
		[System.Xml.Serialization.XmlElementAttribute("NativeLanguage", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __NativeLanguage;
	}
}
