/*
 * Maps a Location element made of a coded Type, a free-text Description, any number of SubLocation
 * elements, an Address and an Inst. Each reference field that is null is left out when written,
 * and stays null when its element is missing on reading.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="Location", IsNullable=false)]
    public class Location {
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
        [XmlElement(ElementName="Description", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        /// <summary>
        /// SubLocation items are written as repeated SubLocation elements straight under Location,
        /// with no wrapping element around the collection.
        /// </summary>
        [XmlElement(typeof(SubLocation), ElementName="SubLocation", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SubLocationCollection __SubLocationCollection;
        /// <summary>
        /// Address and Inst are single elements, each mapped by its own type.
        /// </summary>
        [XmlElement(typeof(Address), ElementName="Address", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(typeof(Inst), ElementName="Inst", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Inst __Inst;


	    public Location () {
	    }
	}
}
