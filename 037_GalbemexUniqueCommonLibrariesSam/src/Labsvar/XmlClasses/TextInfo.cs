/*
 * Wraps one free-text Text element, used as an item of StructuredInfo's TextInfo list.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="TextInfo", IsNullable=false)]
    public class TextInfo {
        /// <summary>
        /// A null __Text is left out, while an empty string writes an empty Text element.
        /// </summary>
        [XmlElement(ElementName="Text", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Text;


	    public TextInfo () {
	    }
	}
}
