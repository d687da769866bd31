/*
 * Holds the Opplysninger element: two yes/no flags, FrittSykehusvalg and RettTilHelsehjelp, a
 * ForlopsId string, and two codes, VentetidSluttkode and UtfallAvVurdering. Each bool has a paired
 * Specified field, so an unset flag is left out rather than written as false. The property setters
 * mark these fields, but direct field writes do not. The code getters create empty CV objects on
 * first read, which then appear as empty elements.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Opplysninger", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Opplysninger {
        
        /// <summary>
        /// DataType "boolean" writes true or false, but only when __FrittSykehusvalgSpecified is
        /// true.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("FrittSykehusvalg", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __FrittSykehusvalg;
        
        /// <summary>
        /// Setting the FrittSykehusvalg property to false still sets this flag, so an explicit
        /// false is written. Only writing false to this field directly makes the element absent
        /// again. On deserialization, XmlSerializer sets it when the element is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __FrittSykehusvalgSpecified;
        
        /// <summary>
        /// VentetidSluttkode is omitted while null; a read of its getter makes an empty element
        /// appear.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("VentetidSluttkode", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __VentetidSluttkode;
        
        /// <summary>
        /// A null ForlopsId is left out, and an empty string writes an empty element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ForlopsId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __ForlopsId;
        
        /// <summary>
        /// Like FrittSykehusvalg, this value is written only when its Specified field is true, so
        /// false and absent stay distinct.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("RettTilHelsehjelp", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __RettTilHelsehjelp;
        
        /// <summary>
        /// The RettTilHelsehjelp setter sets this flag for both true and false. A direct write to
        /// __RettTilHelsehjelp leaves it unchanged.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __RettTilHelsehjelpSpecified;
        
        /// <summary>
        /// UtfallAvVurdering follows the same rule: omitted while null, written empty once its
        /// getter has run.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("UtfallAvVurdering", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __UtfallAvVurdering;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FrittSykehusvalg {
            get {
                return __FrittSykehusvalg;
            }
            // Marking the flag here is what makes any assigned value, including the default false,
            // appear in the XML.
            set {
                __FrittSykehusvalg = value;
                __FrittSykehusvalgSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV VentetidSluttkode {
            get {
                if (__VentetidSluttkode == null) {
                    __VentetidSluttkode = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __VentetidSluttkode;
            }
            set {
                __VentetidSluttkode = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string ForlopsId {
            get {
                return __ForlopsId;
            }
            set {
                __ForlopsId = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool RettTilHelsehjelp {
            get {
                return __RettTilHelsehjelp;
            }
            set {
                __RettTilHelsehjelp = value;
                __RettTilHelsehjelpSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV UtfallAvVurdering {
            get {
                if (__UtfallAvVurdering == null) {
                    __UtfallAvVurdering = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __UtfallAvVurdering;
            }
            set {
                __UtfallAvVurdering = value;
            }
        }
    }
}
