/*
 * Maps a Pretreatment element that pairs a coded Heading with free text in TextResultValue.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


    [Serializable, XmlRoot(ElementName="Pretreatment", IsNullable=false)]
    public class Pretreatment {
        /// <summary>
        /// Heading is a CS, written with its V and DN attributes; either field left null is left
        /// out of the output.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Heading", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Heading;
        /// <summary>
        /// The text is stored as given, with no length or format rule here.
        /// </summary>
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;


	    public Pretreatment () {
	    }
	}
}
