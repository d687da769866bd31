/*
 * Models one DatoMottakOgVurdering element, pairing a TypeDato code with a Dato value;
 * VurderingAvHenvisning holds a list of these. Serialization goes through the double-underscore
 * fields. Dato is written only when __DatoSpecified is true, which both Dato setters set. The
 * constructor preloads the current local time without marking it specified.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("DatoMottakOgVurdering", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class DatoMottakOgVurdering {
        
        /// <summary>
        /// TypeDato is left out while null; a read of the TypeDato getter makes it appear as an
        /// empty element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("TypeDato", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __TypeDato;
        
        /// <summary>
        /// Only the day part of this DateTime reaches the XML because of DataType "date".
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Dato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __Dato;
        
        /// <summary>
        /// When deserializing, XmlSerializer sets this to true if a Dato element is present. A
        /// direct write to __Dato does not set it.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __DatoSpecified;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TypeDato {
            get {
                if (__TypeDato == null) {
                    __TypeDato = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __TypeDato;
            }
            set {
                __TypeDato = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime Dato {
            get {
                return __Dato;
            }
            set {
                __Dato = value;
                __DatoSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime DatoUtc {
            get {
                return __Dato.ToUniversalTime();
            }
            set {
                __Dato = value.ToLocalTime();
                __DatoSpecified = true;
            }
        }
        
        /// <summary>
        /// Reading Dato before any set returns this construction time, not a default value.
        /// </summary>
        public DatoMottakOgVurdering() {
            __Dato = System.DateTime.Now;
        }
    }
}
