/*
 * Maps an Observation element with a Description that may hold a string or an ED, a plain-text
 * Comment and a CodedDescr of type CV.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {





	/// <summary>
	/// Code reading __Description has to test its runtime type before casting, since the field is
	/// typed object.
	/// </summary>
	[Serializable, XmlRoot(ElementName="Observation", IsNullable=false)]
    public class Observation {
        /// <remarks>Both types <seealso cref="string"/> and <seealso cref="Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.ED"/> where referenced. Solved by using a non typed reference.</remarks>
        [XmlElement(ElementName="Description", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public object __Description;
        /// <summary>
        /// Comment is plain text only, unlike Description; a null value is left out of the output.
        /// </summary>
        [XmlElement(ElementName="Comment", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        /// <summary>
        /// A null CodedDescr is left out on writing and stays null when the element is missing.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="CodedDescr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
	    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __CodedDescr;



		public Observation() {
		}
	}
}
