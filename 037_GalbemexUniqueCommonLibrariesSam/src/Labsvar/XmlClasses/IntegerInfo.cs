/*
 * Wraps one Integer element of XML type integer.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="IntegerInfo", IsNullable=false)]
    public class IntegerInfo {
        /// <summary>
        /// The number is kept as its digit text in a string, so no .NET integer range limits it and
        /// nothing parses it here.
        /// </summary>
        [XmlElement(ElementName="Integer", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "integer"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Integer;


	    public IntegerInfo () {
	    }
	}
}
