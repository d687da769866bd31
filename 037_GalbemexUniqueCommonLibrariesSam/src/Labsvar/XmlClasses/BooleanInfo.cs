/*
 * Wraps one BL value as a qualified Flag element inside a BooleanInfo element.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="BooleanInfo", IsNullable=false)]
    public class BooleanInfo {
        /// <summary>
        /// IsNullable=false means a null __Flag is left out of the output instead of being written
        /// as a nil element.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL), ElementName="Flag", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.BL __Flag;


	    public BooleanInfo () {
	    }
	}
}
