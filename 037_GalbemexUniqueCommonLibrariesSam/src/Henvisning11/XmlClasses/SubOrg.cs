/*
 * Maps a SubOrg element that may contain another SubOrg of the same type, so nested elements form
 * a single chain of any depth. Each level holds Name, Id and TypeId as text. The SubOrgChild
 * property reads and writes the same nested field the serializer uses.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	using System.Xml.Serialization;
	using System;
	using System.Xml.Schema;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.CodeDom.Compiler;


	[Serializable]
	[System.Xml.Serialization.XmlRootAttribute(ElementName="SubOrg", IsNullable=false)]
	public class SubOrg : ISubOrgParent {
		
		/// <summary>
		/// Name, Id and TypeId are independent text elements. None of them is required, and each is
		/// omitted when null.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Name", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Name;
		
		[System.Xml.Serialization.XmlElementAttribute("Id", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Id;
		
		[System.Xml.Serialization.XmlElementAttribute("TypeId", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __TypeId;
		
		/// <summary>
		/// This recursive field makes each SubOrg hold at most one child SubOrg. Setting it to null
		/// ends the chain. A SubOrg that is reachable from itself cannot be written as a finite XML
		/// tree.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("SubOrg", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.SubOrg), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.SubOrg __SubOrg;
		
		/// <summary>
		/// The property is named SubOrgChild because C# forbids a member named like its enclosing
		/// class. XmlIgnore keeps it from adding a second mapping for the SubOrg element.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.SubOrg SubOrgChild {
			get {
				return this.__SubOrg;
			}
			set {
				this.__SubOrg = value;
			}
		}
	}
}
