/*
 * Maps a procedure-code XML element with two qualified child string elements onto classes that
 * XmlSerializer can read and write. The serializer works through the public double-underscore
 * fields. The matching properties are excluded from XML and only read and write those same fields,
 * so each value is serialized once. A typed wrapper over ArrayList holds lists of these codes.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
    using System;
    using System.ComponentModel;
    using System.Xml;
    using System.Xml.Serialization;
    using System.Collections;
    using System.Xml.Schema;

    [System.Serializable()]
    [System.Xml.Serialization.XmlRootAttribute("Prosedyrekode", Namespace="http://www.kith.no/xmlstds/bkm/2006-12-20", IsNullable=false)]
    public class Prosedyrekode {
        
        /// <summary>
        /// XmlSerializer writes this field as the qualified Kodeverk element. With
        /// IsNullable=false, a null value leaves the element out instead of writing it as nil.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Kodeverk", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, DataType="string", Namespace="http://www.kith.no/xmlstds/bkm/2006-12-20")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)] public string __Kodeverk;
        
        [System.Xml.Serialization.XmlElementAttribute("Kode", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, DataType="string", Namespace="http://www.kith.no/xmlstds/bkm/2006-12-20")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)] public string __Kode;
        
        /// <summary>
        /// XmlIgnore stops the property from being serialized a second time next to its backing
        /// field.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore()]
        public string Kodeverk {
            get {
                return this.__Kodeverk;
            }
            set {
                this.__Kodeverk = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnore()]
        public string Kode {
            get {
                return this.__Kode;
            }
            set {
                this.__Kode = value;
            }
        }
    }
    
    /// <summary>
    /// Inherited ArrayList methods still accept any object, so a stored item of another type makes
    /// the indexer's cast throw InvalidCastException.
    /// </summary>
    [System.Serializable()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)] public class ProsedyrekodeCollection : System.Collections.ArrayList {
        
        public Prosedyrekode Add(Prosedyrekode obj) {
            base.Add(obj);
            return obj;
        }
        
        /// <summary>
        /// Creates, appends and returns an empty code, so callers can fill in its fields
        /// afterwards.
        /// </summary>
        public Prosedyrekode Add() {
            return this.Add(new Prosedyrekode());
        }
        
        public void Insert(int index, Prosedyrekode obj) {
            base.Insert(index, obj);
        }
        
        public void Remove(Prosedyrekode obj) {
            base.Remove(obj);
        }
        
        /// <summary>
        /// "new" hides the base object indexer, so a read casts the stored item back to
        /// Prosedyrekode.
        /// </summary>
        public new Prosedyrekode this[int index] {
            get {
                return ((Prosedyrekode)(base[index]));
            }
            set {
                base[index] = value;
            }
        }
    }
}
