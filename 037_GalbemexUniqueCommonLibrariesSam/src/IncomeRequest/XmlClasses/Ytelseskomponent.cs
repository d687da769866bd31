/*
 * Maps one benefit component for XmlSerializer, pairing a gross amount with a component type and
 * an extension; the XmlIgnore properties wrap the serialized double-underscore fields.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "Ytelseskomponent")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Serializable()]
    public class Ytelseskomponent {
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "bruttobelop", IsNullable = false, DataType = "double")]
        public double __bruttobelop;
        /// <summary>
        /// While false the bruttobelop element is left out, so a new component writes no amount
        /// even though the field holds 0; setting bruttobelop to 0 through the property sets the
        /// flag and writes 0.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __bruttobelopSpecified;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Ytelseskomponenttype), ElementName = "ytelseskomponenttype", IsNullable = false)]
        public Ytelseskomponenttype __ytelseskomponenttype;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(YtelseskomponentUtvidelse1), ElementName = "utvidelse", IsNullable = false)]
        public YtelseskomponentUtvidelse1 __utvidelse;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public double bruttobelop {
            get {
                return this.__bruttobelop;
            }
            // Assigning __bruttobelop directly skips this flag, so that amount would not be
            // written.
            set {
                this.__bruttobelop = value;
                this.__bruttobelopSpecified = true;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Ytelseskomponenttype ytelseskomponenttype {
            // Creates and keeps an empty type object on first read, which is then written as an
            // ytelseskomponenttype element.
            get {
                if (this.__ytelseskomponenttype == null) {
                    this.__ytelseskomponenttype = new Ytelseskomponenttype();
                }
                return this.__ytelseskomponenttype;
            }
            set {
                this.__ytelseskomponenttype = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public YtelseskomponentUtvidelse1 utvidelse {
            get {
                if (this.__utvidelse == null) {
                    this.__utvidelse = new YtelseskomponentUtvidelse1();
                }
                return this.__utvidelse;
            }
            set {
                this.__utvidelse = value;
            }
        }
    }
}
