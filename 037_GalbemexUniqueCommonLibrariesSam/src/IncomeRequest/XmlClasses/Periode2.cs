/*
 * Maps a period with fom and tom dates, each serialized as a date element only when its Specified
 * flag is set. The plain and Utc properties write to the same two fields and raise the flag.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "Periode2")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class Periode2 {
        /// <summary>
        /// DataType date keeps only the calendar day, so any time of day is lost on the wire.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "fom", IsNullable = false, DataType = "date")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __fom;

        /// <summary>
        /// XmlSerializer pairs a bool member named as the field plus Specified with that field:
        /// false suppresses the element on write, and a present element sets it to true on read.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __fomSpecified;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "tom", IsNullable = false, DataType = "date")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __tom;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __tomSpecified;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime fom {
            get {
                return this.__fom;
            }
            set {
                this.__fom = value;
                this.__fomSpecified = true;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime fomUtc {
            get {
                return this.__fom.ToUniversalTime();
            }
            // The incoming value is converted to local time before it is stored; in a zone at
            // UTC+2, a UTC value at 23:00 is stored as 01:00 on the next day, and that next day is
            // the date written.
            set {
                this.__fom = value.ToLocalTime();
                this.__fomSpecified = true;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime tom {
            get {
                return this.__tom;
            }
            set {
                this.__tom = value;
                this.__tomSpecified = true;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime tomUtc {
            get {
                return this.__tom.ToUniversalTime();
            }
            set {
                this.__tom = value.ToLocalTime();
                this.__tomSpecified = true;
            }
        }

        /// <summary>
        /// Both fields start at the current time but neither flag is set, so a new period
        /// serializes with no fom or tom until a setter runs.
        /// </summary>
        public Periode2() {
            __fom = DateTime.Now;
            __tom = DateTime.Now;
        }
    }
}
