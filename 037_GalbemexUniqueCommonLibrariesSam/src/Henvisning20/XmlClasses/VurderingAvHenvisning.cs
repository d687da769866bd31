/*
 * Groups a referral assessment: a list of DatoMottakOgVurdering entries followed by one
 * Opplysninger block. Both getters create their object on first read, so a caller can add dates or
 * set flags directly. Only the double-underscore fields are serialized.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("VurderingAvHenvisning", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class VurderingAvHenvisning {
        
        /// <summary>
        /// Each entry is written as its own DatoMottakOgVurdering sibling element with no wrapper.
        /// An empty collection writes nothing, so reading the getter does not change the output.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("DatoMottakOgVurdering", typeof(DatoMottakOgVurdering), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public DatoMottakOgVurderingCollection __DatoMottakOgVurderingCollection;
        
        /// <summary>
        /// Opplysninger is omitted while null. After its getter runs, an Opplysninger element is
        /// written even when its flags are unspecified and its other fields are null, and then it
        /// is empty.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Opplysninger", typeof(Opplysninger), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Opplysninger __Opplysninger;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public DatoMottakOgVurderingCollection DatoMottakOgVurderingCollection {
            get {
                if (__DatoMottakOgVurderingCollection == null) {
                    __DatoMottakOgVurderingCollection = new DatoMottakOgVurderingCollection();
                }
                return __DatoMottakOgVurderingCollection;
            }
            // Setting null removes every DatoMottakOgVurdering from the output; the next read
            // starts a new empty collection.
            set {
                __DatoMottakOgVurderingCollection = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Opplysninger Opplysninger {
            get {
                if (__Opplysninger == null) {
                    __Opplysninger = new Opplysninger();
                }
                return __Opplysninger;
            }
            set {
                __Opplysninger = value;
            }
        }
    }
}
