/*
 * Maps an InfItem element that groups one Observation, a coded Type and three TS values named
 * StartDateTime, EndDateTime and OrgDate. Every member is a public field filled by the XML
 * serializer, and each is left null when its element is missing, so any of them may be absent.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="InfItem", IsNullable=false)]
    public class InfItem {
        /// <summary>
        /// The nested Observation is serialized with its own element mapping, as its Description,
        /// Comment and CodedDescr children.
        /// </summary>
        [XmlElement(typeof(Observation), ElementName="Observation", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Observation __Observation;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
        /// <summary>
        /// Start and end are separate elements with no check that one precedes the other, and both
        /// keep their V values as unparsed strings.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), ElementName="StartDateTime", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __StartDateTime;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), ElementName="EndDateTime", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __EndDateTime;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), ElementName="OrgDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __OrgDate;


	    public InfItem () {
	    }
	}
}
