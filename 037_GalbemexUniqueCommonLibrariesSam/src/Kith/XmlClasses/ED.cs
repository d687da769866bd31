/*
 * Maps an element whose text content goes into __MixedValue, with an optional MT attribute, and
 * derives from the abstract base type.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{
    [Serializable, XmlType(TypeName="ED", Namespace="http://www.kith.no/xmlstds")]
	[EditorBrowsable(EditorBrowsableState.Always)]
	public class ED : @base {

		
		[XmlAttribute(AttributeName="MT", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Namespace="http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public MT __MT;
		
		
		/// <summary>
		/// The MT attribute is written only while this is true, and reading sets it when MT was
		/// present.
		/// </summary>
		[XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __MTSpecified;
		
		
		[XmlText(DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __MixedValue;
    }
}
