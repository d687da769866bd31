/*
 * Wraps one PQ value as the Quantity element of a PhysicalInfo.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


    [Serializable, XmlRoot(ElementName="PhysicalInfo", IsNullable=false)]
    public class PhysicalInfo {
        /// <summary>
        /// A null __Quantity leaves the Quantity element out, and a missing element on reading
        /// leaves the field null.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ), ElementName="Quantity", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __Quantity;


	    public PhysicalInfo () {
	    }
	}
}
