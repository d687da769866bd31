/*
 * Maps the Comment element of the henvisning XML namespace for XmlSerializer. Only the public
 * double-underscore fields carry element attributes and are read and written; the same-named
 * properties are marked XmlIgnore and just wrap those fields for calling code. The Heading and
 * CodedCommentCollection getters create an empty object on first read, so callers can fill nested
 * values without null checks, while TextResultValue stays null until assigned.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Comment", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Comment {
        
        /// <summary>
        /// While this field is null the Heading element is left out. After any read of the Heading
        /// getter it holds an empty CV, so an empty Heading element is written even if nothing was
        /// filled in.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Heading", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Heading;
        
        /// <summary>
        /// A null value leaves TextResultValue out of the XML; an empty string writes an empty
        /// element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("TextResultValue", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        
        /// <summary>
        /// XmlElement on a collection writes each item as its own CodedComment sibling with no
        /// wrapping element. An empty collection therefore writes nothing, and reading the lazy
        /// getter adds no output.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("CodedComment", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CVCollection __CodedCommentCollection;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Heading {
            get {
                if (__Heading == null) {
                    __Heading = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __Heading;
            }
            // Assigning null removes Heading from the output, but the next read of the getter
            // creates a fresh empty CV again.
            set {
                __Heading = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string TextResultValue {
            get {
                return __TextResultValue;
            }
            set {
                __TextResultValue = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public CVCollection CodedCommentCollection {
            get {
                if (__CodedCommentCollection == null) {
                    __CodedCommentCollection = new CVCollection();
                }
                return __CodedCommentCollection;
            }
            set {
                __CodedCommentCollection = value;
            }
        }
    }
}
