/*
 * Holds one double, read from and written to the V attribute of an XML element.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{



    [Serializable, XmlType(TypeName="REAL", Namespace="http://www.kith.no/xmlstds")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class REAL {
		

		[XmlAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "double", Namespace="http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public double __V;
		
		
		/// <summary>
		/// The serializer writes V only while this is true; on reading it tells a missing V apart
		/// from a stored 0.
		/// </summary>
		[XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __VSpecified;
    }
}
