/*
 * Maps a receiver onto two qualified child elements, Role, handled as the Role class, and HCP; an
 * absent element leaves its field null. The class is named by XmlType rather than XmlRoot, so it
 * carries an XML type name instead of its own root element declaration.
 */
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Xml;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "Receiver")]
    public partial class Receiver {
        
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Role), ElementName="Role", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses.Role __Role;
        
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses.HCP __HCP;
    }
}
