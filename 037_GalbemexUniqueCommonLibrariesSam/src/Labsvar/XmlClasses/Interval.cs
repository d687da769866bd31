/*
 * Maps an Interval element with Low and High bounds, both of type PQ and each written as its own
 * qualified element.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


    [Serializable, XmlRoot(ElementName="Interval", IsNullable=false)]
    public class Interval {
        /// <summary>
        /// Either bound may be null and is then left out of the output; the class does not check
        /// that Low lies below High.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ), ElementName="Low", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __Low;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ), ElementName="High", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __High;


	    public Interval () {
	    }
	}
}
