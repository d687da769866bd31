/*
 * Wraps one free-text Descr element inside a RefInterval element.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="RefInterval", IsNullable=false)]
    public class RefInterval {
        /// <summary>
        /// A null __Descr is left out when writing; an empty string still writes an empty Descr
        /// element.
        /// </summary>
        [XmlElement(ElementName="Descr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Descr;


	    public RefInterval () {
	    }
	}
}
