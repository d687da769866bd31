/*
 * Maps a CollectedStudyProduct element holding a Type string, a ProducedDate of type TS whose V
 * stays unparsed text, and a RefRelatedProd string.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="CollectedStudyProduct", IsNullable=false)]
    public class CollectedStudyProduct {
        /// <summary>
        /// Type and RefRelatedProd are plain text elements; any null field is left out when
        /// writing, so readers must allow all three to be null.
        /// </summary>
        [XmlElement(ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Type;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), ElementName="ProducedDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __ProducedDate;
        [XmlElement(ElementName="RefRelatedProd", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RefRelatedProd;


	    public CollectedStudyProduct () {
	    }
	}
}
