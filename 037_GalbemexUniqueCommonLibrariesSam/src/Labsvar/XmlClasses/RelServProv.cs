/*
 * Maps a RelServProv element with a Role and a Relation, both coded as CS, and an HCP element; its
 * fields match ResponsibleHcp one for one, but the two are separate types and are not
 * interchangeable.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


    
    [Serializable, XmlRoot(ElementName="RelServProv", IsNullable=false)]
    public class RelServProv {
        /// <summary>
        /// Role and Relation share the CS type but map to different element names, so swapping the
        /// fields swaps what is written.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Role", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Role;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Relation", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Relation;
        [XmlElement(typeof(HCP), ElementName="HCP", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;


	    public RelServProv () {
	    }
	}
}
