/*
 * Represents a Diagnosis element as a Concept code followed by any number of Modifier elements,
 * each a Modifier object from this namespace. Both getters create their object on first read, so
 * callers can set the concept or add modifiers without checking for null. Only the
 * double-underscore fields take part in serialization.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Diagnosis", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Diagnosis {
        
        /// <summary>
        /// Concept is omitted while null; after the getter runs, an empty Concept element is
        /// written even if nothing was set on it.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Concept", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Concept;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Concept {
            get {
                if (__Concept == null) {
                    __Concept = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __Concept;
            }
            set {
                __Concept = value;
            }
        }

        /// <summary>
        /// Each Modifier in the collection becomes its own Modifier sibling element after Concept,
        /// with no wrapping list element. An empty collection writes nothing.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Modifier", typeof(Modifier), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public ModifierCollection __ModifierCollection;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ModifierCollection ModifierCollection {
            get {
                if (__ModifierCollection == null) {
                    __ModifierCollection = new ModifierCollection();
                }
                return __ModifierCollection;
            }
            // Setting null drops every Modifier from the output; a later read starts a new empty
            // collection.
            set {
                __ModifierCollection = value;
            }
        }
    }
}
