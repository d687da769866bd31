/*
 * Models the outcome of processing a sysvak message: three optional flags saying whether
 * validation produced errors, warnings or information, plus a list of validation messages. Each
 * flag follows the XmlSerializer Specified pattern, so it is written only after its property
 * setter, or code setting the flag field, has marked it present. The messages live in
 * ValideringsmeldingCollection, a typed wrapper over ArrayList. They are exposed for iteration
 * through an enumerator that CollectionHelper produces from the collection and a private cached
 * field.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
    using System.Collections;
    
    
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Behandlingsresultat", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Behandlingsresultat
    {
        /// <summary>
        /// Private, so XmlSerializer never maps it; it is passed by reference to
        /// CollectionHelper.GetEnumerator, which can therefore store an enumerator here between
        /// calls.
        /// </summary>
        private System.Collections.IEnumerator _valideringsmeldingEnum;
        
        /// <summary>
        /// Angir om det finnes valideringsfeil
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="HarValideringsFeil", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public bool __HarValideringsFeil;
        
        /// <summary>
        /// Controls whether HarValideringsFeil is emitted; while false, the element is left out
        /// even if the bool field holds true.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __HarValideringsFeilSpecified;
        
        /// <summary>
        /// Angir om det finnes valideringsadvarsler
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="HarValideringsAdvarsel", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public bool __HarValideringsAdvarsel;
        
        /// <summary>
        /// Same gate for HarValideringsAdvarsel; the serializer sets it when it reads that element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __HarValideringsAdvarselSpecified;
        
        /// <summary>
        /// Angir om det finnes valideringsinfo
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="HarValideringsInformasjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public bool __HarValideringsInformasjon;
        
        /// <summary>
        /// Same gate for HarValideringsInformasjon.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __HarValideringsInformasjonSpecified;
        
        /// <summary>
        /// XmlElement on a collection makes each Valideringsmelding a repeated element directly
        /// under Behandlingsresultat, with no wrapping list element; a null collection writes none.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Valideringsmelding), ElementName="Valideringsmelding", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public ValideringsmeldingCollection __ValideringsmeldingCollection;
        
        /// <summary>
        /// XmlIgnore keeps this enumerator property out of the XML.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.Collections.IEnumerator ValideringsmeldingCollectionEnum
        {
            get
            {
                // The result comes from CollectionHelper, which receives the collection, possibly
                // null, together with the cached enumerator field by reference.
                return CollectionHelper.GetEnumerator(this.__ValideringsmeldingCollection, ref this._valideringsmeldingEnum);
            }
        }
        
        /// <summary>
        /// Angir om det finnes valideringsfeil
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool HarValideringsFeil
        {
            get
            {
                return this.__HarValideringsFeil;
            }
            set
            {
                this.__HarValideringsFeil = value;
                // Setting false still marks the flag present, so the XML states false explicitly
                // rather than omitting the element.
                this.__HarValideringsFeilSpecified = true;
            }
        }
        
        /// <summary>
        /// Angir om det finnes valideringsadvarsler
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool HarValideringsAdvarsel
        {
            get
            {
                return this.__HarValideringsAdvarsel;
            }
            set
            {
                this.__HarValideringsAdvarsel = value;
                // As with HarValideringsFeil, any assignment makes the element appear in the
                // output.
                this.__HarValideringsAdvarselSpecified = true;
            }
        }
        
        /// <summary>
        /// Angir om det finnes valideringsinfo
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool HarValideringsInformasjon
        {
            get
            {
                return this.__HarValideringsInformasjon;
            }
            set
            {
                this.__HarValideringsInformasjon = value;
                // Marks the information flag present on every assignment, including false.
                this.__HarValideringsInformasjonSpecified = true;
            }
        }
    }
    
    /// <summary>
    /// Typed facade over ArrayList for Valideringsmelding items; the inherited untyped members
    /// remain callable through an ArrayList reference.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class ValideringsmeldingCollection : System.Collections.ArrayList
    {
        /// <summary>
        /// Returns the same object it appended, so callers can add and keep working with it in one
        /// expression.
        /// </summary>
        public Valideringsmelding Add(Valideringsmelding obj)
        {
            base.Add(obj);
            return obj;
        }
        
        /// <summary>
        /// Creates an empty Valideringsmelding, appends it at the end and returns it for the caller
        /// to fill in.
        /// </summary>
        public Valideringsmelding Add()
        {
            return this.Add(new Valideringsmelding());
        }
        
        /// <summary>
        /// ArrayList rules apply: index must lie from 0 to Count, with Count appending at the end;
        /// any other value throws ArgumentOutOfRangeException.
        /// </summary>
        public void Insert(int index, Valideringsmelding obj)
        {
            base.Insert(index, obj);
        }
        
        /// <summary>
        /// Removes only the first element equal to obj; if obj is absent, nothing happens.
        /// </summary>
        public void Remove(Valideringsmelding obj)
        {
            base.Remove(obj);
        }
        
        /// <summary>
        /// Hides the ArrayList indexer with a typed one. The cast throws InvalidCastException if an
        /// item of another type was added through the untyped base methods. An index outside 0 to
        /// Count-1 throws ArgumentOutOfRangeException.
        /// </summary>
        public new Valideringsmelding this[int index]
        {
            get
            {
                return ((Valideringsmelding)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
