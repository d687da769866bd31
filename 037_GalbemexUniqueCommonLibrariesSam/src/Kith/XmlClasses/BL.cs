/*
 * Holds one boolean, read from and written to the V attribute of an XML element as true or false.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{



    [Serializable, XmlType(TypeName="BL", Namespace="http://www.kith.no/xmlstds")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class BL {
		

		[XmlAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "boolean", Namespace="http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __V;
		
		
		/// <summary>
		/// The serializer writes V only while this is true, and sets it on reading when V was
		/// present.
		/// </summary>
		[XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __VSpecified;
    }
}
