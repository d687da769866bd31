/*
 * Maps a ResponsibleHcp element with Role, Relation and HCP children, laid out like RelServProv
 * but declared as its own root type, so a value of one cannot be assigned to the other.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="ResponsibleHcp", IsNullable=false)]
    public class ResponsibleHcp {
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Role", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Role;
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Relation", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Relation;
        /// <summary>
        /// The HCP child is mapped by its own type; a null __HCP is left out, and the Role and
        /// Relation codes can still be written alone.
        /// </summary>
        [XmlElement(typeof(HCP), ElementName="HCP", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;


	    public ResponsibleHcp () {
	    }
	}
}
