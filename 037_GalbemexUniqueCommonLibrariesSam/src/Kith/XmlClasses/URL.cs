/*
 * Maps an element with a V attribute typed as anyURI, stored as a string and exposed through the V
 * property, which serves as the IUrl member.
 */
using System;
using System.Xml.Serialization;


using System.ComponentModel;
using System.Diagnostics;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{
    [Serializable, XmlType(TypeName="URL", Namespace="http://www.kith.no/xmlstds")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class URL : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.ConvertToTypeBase, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IUrl {
		
		[XmlAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType = "anyURI", Namespace="http://www.kith.no/xmlstds"), EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __V;



		/// <summary>
		/// The XML serializer creates instances through this parameterless constructor;
		/// DebuggerStepThrough makes the debugger step over it.
		/// </summary>
		[DebuggerStepThrough]
		public URL() {
		}



		[DebuggerStepThrough]
		public URL(string v) {
			// Assigns through the property, which stores the value in __V unchanged.
			V = v;
		}

		#region IUrl Members
		/// <summary>
		/// XmlIgnore keeps the property from writing V a second time next to __V.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		public string V {
			get { return __V; }
			set { __V = value;}
		}
		#endregion
    }
}
