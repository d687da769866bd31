/*
 * Maps an element whose only data is a V attribute kept as a string, with a V property over the
 * same field.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{



	[Serializable, XmlType(TypeName="TS", Namespace="http://www.kith.no/xmlstds")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class TS {
		

		/// <summary>
		/// Without a DataType the value is kept exactly as text; nothing here checks or parses its
		/// format.
		/// </summary>
		[XmlAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Namespace="http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;

		// the value as a property (056's exemption-card query sets it so)
		[XmlIgnore] public string V { get { return __V; } set { __V = value; } }
		
    }
}
