/*
 * Wraps one CS value, written as a qualified Code element carrying its V and DN attributes.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="CodedInfo", IsNullable=false)]
    public class CodedInfo {
        /// <summary>
        /// A null __Code is left out entirely on writing, and a missing Code element leaves it null
        /// on reading.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Code", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Code;


	    public CodedInfo () {
	    }
	}
}
