/*
 * Maps one benefit element of the income message for XmlSerializer: the double-underscore fields
 * hold the element mappings and the XmlIgnore properties wrap them. Each property creates an empty
 * child object or collection on first read and stores it, so a read alone adds an empty element
 * for the single-object children, while an empty collection still writes nothing.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "Ytelse")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Serializable()]
    public class Ytelse {
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Ytelsestype), ElementName = "ytelsetype", IsNullable = false)]
        public Ytelsestype __ytelsetype;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Periode), ElementName = "ytelsesperiode", IsNullable = false)]
        public Periode __ytelsesperiode;
        /// <summary>
        /// Components are written as repeated ytelseskomponentListe elements inside the Ytelse
        /// element, one per item, with no wrapping element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Ytelseskomponent), ElementName = "ytelseskomponentListe", IsNullable = false)]
        public YtelseskomponentCollection __ytelseskomponentListeCollection;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(YtelseUtvidelse1), ElementName = "utvidelse", IsNullable = false)]
        public YtelseUtvidelse1 __utvidelse;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Ytelsestype ytelsetype {
            get {
                // Lazy creation lets callers set members on ytelsetype without a null check; the
                // created object is then serialized as an element.
                if (this.__ytelsetype == null) {
                    this.__ytelsetype = new Ytelsestype();
                }
                return this.__ytelsetype;
            }
            // A null assigned here leaves the element out of the XML until the getter is read
            // again and recreates it.
            set {
                this.__ytelsetype = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Periode ytelsesperiode {
            get {
                if (this.__ytelsesperiode == null) {
                    this.__ytelsesperiode = new Periode();
                }
                return this.__ytelsesperiode;
            }
            set {
                this.__ytelsesperiode = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public YtelseskomponentCollection ytelseskomponentListeCollection {
            get {
                if (this.__ytelseskomponentListeCollection == null) {
                    this.__ytelseskomponentListeCollection = new YtelseskomponentCollection();
                }
                return this.__ytelseskomponentListeCollection;
            }
            set {
                // The collection passed in is stored as given, so later changes to it show up in
                // what this object serializes.
                this.__ytelseskomponentListeCollection = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public YtelseUtvidelse1 utvidelse {
            get {
                if (this.__utvidelse == null) {
                    this.__utvidelse = new YtelseUtvidelse1();
                }
                return this.__utvidelse;
            }
            set {
                this.__utvidelse = value;
            }
        }
    }
}
