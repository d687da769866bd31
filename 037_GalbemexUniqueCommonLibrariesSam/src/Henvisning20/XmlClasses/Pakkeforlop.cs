/*
 * Holds a Pakkeforlop element made of a Pakkeforlopskode code and a free-text Merknad. Only the
 * double-underscore fields are serialized. The Pakkeforlopskode getter creates an empty CV on
 * first read, while Merknad stays null until set.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Pakkeforlop", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Pakkeforlop {
        
        /// <summary>
        /// Pakkeforlopskode is omitted while null. Once its getter has been read, it is written as
        /// an empty element even if left unfilled.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Pakkeforlopskode", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Pakkeforlopskode;
        
        /// <summary>
        /// A null Merknad is left out of the XML, and an empty string writes an empty element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __Merknad;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Pakkeforlopskode {
            get {
                if (__Pakkeforlopskode == null) {
                    __Pakkeforlopskode = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __Pakkeforlopskode;
            }
            // Assigning null removes the code from the output until the getter is read again and
            // creates a new empty CV.
            set {
                __Pakkeforlopskode = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string Merknad {
            get {
                return __Merknad;
            }
            set {
                __Merknad = value;
            }
        }
    }
}
