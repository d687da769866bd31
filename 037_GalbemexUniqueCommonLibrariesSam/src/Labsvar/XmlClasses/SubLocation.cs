/*
 * Maps a SubLocation element, one item of Location's SubLocation list, holding a coded Type and a
 * free-text Place.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


    
    [Serializable, XmlRoot(ElementName="SubLocation", IsNullable=false)]
    public class SubLocation {
        /// <summary>
        /// Type is a CS with V and DN attributes; both fields are left out of the output when null,
        /// so a SubLocation may be written empty.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
        [XmlElement(ElementName="Place", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Place;


	    public SubLocation () {
	    }
	}
}
