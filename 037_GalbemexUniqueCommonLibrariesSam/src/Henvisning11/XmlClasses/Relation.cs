/*
 * Maps a Relation element, used inside PatRelperson, to three optional children: Guardien of the
 * Kith type BL, RelationCode of type CS, and Description as free text. Each child is omitted when
 * its field is null.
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
	[System.Xml.Serialization.XmlRootAttribute(ElementName="Relation", IsNullable=false)]
	public class Relation {
		
		/// <summary>
		/// The string "Guardien" is the exact element name read and written. Changing it changes
		/// which XML element maps to this field.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Guardien", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL __Guardien;
		
		/// <summary>
		/// RelationCode is typed CS and is not checked against Description.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("RelationCode", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __RelationCode;
		
		/// <summary>
		/// Description is text. An empty string is written as an empty element, and only null omits
		/// it.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute("Description", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", IsNullable=false)]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.String __Description;
	}
}
