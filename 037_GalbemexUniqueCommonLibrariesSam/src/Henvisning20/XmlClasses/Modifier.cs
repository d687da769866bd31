/*
 * Represents a Modifier, used inside Diagnosis: a Name of type CS and a list of Value entries of
 * type CV. As in the other element classes, only the double-underscore fields are serialized, and
 * the XmlIgnore properties create them lazily on first read.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Modifier", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Modifier {

        /// <summary>
        /// Name is left out while null; reading the Name getter creates an empty CS that is then
        /// written as an empty element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Name", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Name;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Name {
            get {
                if (__Name == null) {
                    __Name = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
                }
                return __Name;
            }
            set {
                __Name = value;
            }
        }

        /// <summary>
        /// Each CV in the collection is written as a separate Value element directly under
        /// Modifier. An empty collection produces no Value elements at all.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Value", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CVCollection __ValueCollection;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public CVCollection ValueCollection {
            get {
                if (__ValueCollection == null) {
                    __ValueCollection = new CVCollection();
                }
                return __ValueCollection;
            }
            // Assigning null drops all Value elements. A later read of ValueCollection starts a
            // new empty collection, and a collection reference a caller still holds no longer
            // affects this Modifier.
            set {
                __ValueCollection = value;
            }
        }
    }
}
