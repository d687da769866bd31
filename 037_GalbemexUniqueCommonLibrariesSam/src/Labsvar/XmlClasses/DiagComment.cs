/*
 * Maps a DiagComment element holding one Concept element of type CV followed by any number of
 * Modifier elements.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="DiagComment", IsNullable=false)]
    public class DiagComment {
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="Concept", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Concept;
        /// <summary>
        /// Because Modifier is given as the item type, the collection's items are written as
        /// repeated Modifier elements directly under DiagComment, with no wrapping element.
        /// </summary>
        [XmlElement(typeof(Modifier), ElementName="Modifier", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ModifierCollection __ModifierCollection;


	    public DiagComment () {
	    }
	}
}
