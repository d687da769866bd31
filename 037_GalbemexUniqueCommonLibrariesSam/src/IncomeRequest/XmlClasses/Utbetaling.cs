/*
 * Maps one payout element of an XML message to a .NET object for XmlSerializer. The public
 * double-underscore fields carry the element mappings and are what the serializer reads and
 * writes; the plain-named properties are marked XmlIgnore and are the API for code. The date
 * properties also set the matching Specified flag, so a date is written only after it is assigned
 * through a property or read from XML. The reference properties create an empty child on first
 * read, and that child is then serialized.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "Utbetaling")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Serializable()]
    public class Utbetaling {
        /// <summary>
        /// DataType "date" makes the serializer write and read only the calendar date, so any time
        /// of day, including the constructor's, is not carried in the XML.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "utbetalingsdato", IsNullable = false, DataType = "date")]
        public System.DateTime __utbetalingsdato;
        /// <summary>
        /// XmlSerializer pairs this flag with __utbetalingsdato by name: while false the
        /// utbetalingsdato element is omitted, and on reading it is set to true when the element is
        /// present. Assigning the field directly leaves the flag unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __utbetalingsdatoSpecified;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "posteringsdato", IsNullable = false, DataType = "date")]
        public System.DateTime __posteringsdato;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __posteringsdatoSpecified;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Bruker), ElementName = "utbetalingGjelder", IsNullable = false)]
        public Bruker __utbetalingGjelder;
        /// <summary>
        /// Each Ytelse in the collection is written as its own ytelseListe element directly inside
        /// Utbetaling, with no wrapping list element; a null collection writes nothing.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Ytelse), ElementName = "ytelseListe", IsNullable = false)]
        public YtelseCollection __ytelseListeCollection;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Trekk), ElementName = "trekkListe", IsNullable = false)]
        public TrekkCollection __trekkListeCollection;
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(UtbetalingUtvidelse1), ElementName = "utvidelse", IsNullable = false)]
        public UtbetalingUtvidelse1 __utvidelse;
        /// <summary>
        /// Both dates start at the current local time, but their Specified flags stay false, so a
        /// new object writes neither date element until a date is assigned through its property.
        /// </summary>
        public Utbetaling() {
            this.__utbetalingsdato = System.DateTime.Now;
            this.__posteringsdato = System.DateTime.Now;
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime utbetalingsdato {
            get {
                return this.__utbetalingsdato;
            }
            // Setting the flag here is what makes the value appear in the output, even when the
            // assigned value equals the constructor's default.
            set {
                this.__utbetalingsdato = value;
                this.__utbetalingsdatoSpecified = true;
            }
        }
        // UTC version of utbetalingsdato
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime utbetalingsdatoUtc {
            // The stored value counts as local time unless its Kind says UTC, so with a local
            // offset of +02:00 a stored 01:00 reads back as 23:00 of the previous day.
            get {
                return this.__utbetalingsdato.ToUniversalTime();
            }
            // The value is stored converted to local time, and only its date part is serialized,
            // so the day written is the local day, which can differ from the UTC day passed in.
            set {
                this.__utbetalingsdato = value.ToLocalTime();
                this.__utbetalingsdatoSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime posteringsdato {
            get {
                return this.__posteringsdato;
            }
            set {
                this.__posteringsdato = value;
                this.__posteringsdatoSpecified = true;
            }
        }
        // UTC version of posteringsdato
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime posteringsdatoUtc {
            get {
                return this.__posteringsdato.ToUniversalTime();
            }
            set {
                this.__posteringsdato = value.ToLocalTime();
                this.__posteringsdatoSpecified = true;
            }
        }
        
        /// <summary>
        /// Reading this on a new object creates and keeps an empty Bruker, so even a read makes the
        /// serializer write an utbetalingGjelder element.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Bruker utbetalingGjelder {
            get {
                if (this.__utbetalingGjelder == null) {
                    this.__utbetalingGjelder = new Bruker();
                }
                return this.__utbetalingGjelder;
            }
            // Null is accepted and leaves the element out, but the next read of the getter
            // replaces it with a new empty object.
            set {
                this.__utbetalingGjelder = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public YtelseCollection ytelseListeCollection {
            get {
                if (this.__ytelseListeCollection == null) {
                    this.__ytelseListeCollection = new YtelseCollection();
                }
                return this.__ytelseListeCollection;
            }
            set {
                this.__ytelseListeCollection = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public TrekkCollection trekkListeCollection {
            get {
                if (this.__trekkListeCollection == null) {
                    this.__trekkListeCollection = new TrekkCollection();
                }
                return this.__trekkListeCollection;
            }
            set {
                this.__trekkListeCollection = value;
            }
        }
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public UtbetalingUtvidelse1 utvidelse {
            get {
                if (this.__utvidelse == null) {
                    this.__utvidelse = new UtbetalingUtvidelse1();
                }
                return this.__utvidelse;
            }
            set {
                this.__utvidelse = value;
            }
        }
    }
}
