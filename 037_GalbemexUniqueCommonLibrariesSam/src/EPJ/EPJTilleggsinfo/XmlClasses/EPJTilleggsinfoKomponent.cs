/*
 * Defines the XmlSerializer mapping for the tilleggsinfoEPJKomponent root and its child types
 * gyldighetsperiode, epjLink and komponentlink. Fields carry the attributes that fix element and
 * attribute names, namespaces and forms. Plain-named properties wrap the value-typed fields and
 * set their matching Specified flags. Three ArrayList subclasses give typed Add, Insert, Remove
 * and indexer access for the repeated children, and the root's XmlElement attributes with Type
 * make the serializer write each collection as a run of sibling elements. setMetaData fills the
 * two fixed metadata attributes on a new component.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo.XmlClasses
{
    [Serializable]
    [XmlRoot(ElementName="tilleggsinfoEPJKomponent", Namespace="http://www.kith.no/xmlstds", IsNullable=false)]
    public class tilleggsinfoEPJKomponent : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.ConvertToTypeBase, IMetaInfoContainer
    {
        [XmlAttribute(AttributeName="basiskomponenttype", Namespace="http://www.kith.no/xmlstds/epj/meta/2008-02-20")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public basiskomponenttype __basiskomponenttype;
        /// <summary>
        /// XmlSerializer writes __basiskomponenttype only when this flag is true, and sets the flag
        /// when it reads the attribute. Assigning the field directly leaves the flag false and
        /// drops the attribute, so assign through the basiskomponenttype property.
        /// </summary>
        [XmlIgnore]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public bool __basiskomponenttypeSpecified;
        [XmlAttribute(AttributeName="komponenttype", DataType="string", Namespace="http://www.kith.no/xmlstds/epj/meta/2008-02-20")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __komponenttype;
        [XmlAttribute(AttributeName="komponentID", Form=XmlSchemaForm.Unqualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __komponentID;
        [XmlAttribute(AttributeName="referanseViktigTilleggsinfo", Form=XmlSchemaForm.Unqualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __referanseViktigTilleggsinfo;
        [XmlElement(ElementName="tilhorerKomponent", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __tilhorerKomponent;
        /// <summary>
        /// No wrapping element: each gyldighetsperiode in the collection is written as its own
        /// gyldighetsperiode element directly under the root, and a null or empty collection writes
        /// none.
        /// </summary>
        [XmlElement(Type=typeof(gyldighetsperiode), ElementName="gyldighetsperiode", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public gyldighetsperiodeCollection __gyldighetsperiodeCollection;
        [XmlElement(Type=typeof(epjLink), ElementName="epjLink", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public epjLinkCollection __epjLinkCollection;
        [XmlElement(Type=typeof(komponentlink), ElementName="komponentlink", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public komponentlinkCollection __komponentlinkCollection;

        /// <summary>
        /// Sets the base type through the property so its Specified flag turns on, and sets
        /// komponenttype to a fixed identifier string; no other field is touched, so komponentID
        /// must be set separately.
        /// </summary>
        public void setMetaData()
        {
            this.basiskomponenttype = basiskomponenttype.Tilleggsinfo;
            this.__komponenttype = "2.16.578.1.12.4.1.6.14.50302.0";
        }

        [XmlIgnore]
        public basiskomponenttype basiskomponenttype {
            get { return this.__basiskomponenttype; }
            set { this.__basiskomponenttype = value; __basiskomponenttypeSpecified = true; }
        }
    }
    [Serializable]
    [EditorBrowsable( EditorBrowsableState.Advanced )]
    public class epjLinkCollection: System.Collections.ArrayList {
    
        /// <summary>
        /// Appends and returns the same object so the caller can keep filling it in; null is
        /// accepted because ArrayList allows null entries.
        /// </summary>
        public epjLink Add(epjLink obj) 
        {
            base.Add(obj);
            return obj;
        }
    
        /// <summary>
        /// Creates an empty epjLink, appends it and returns it for filling in.
        /// </summary>
        public epjLink Add()
        {
            return this.Add(new epjLink());
        }
    
        /// <summary>
        /// Hides ArrayList.Insert with new, so the epjLink type check applies only when called
        /// through an epjLinkCollection reference; through an ArrayList reference any object can be
        /// inserted.
        /// </summary>
        public new void Insert(int index, epjLink obj) 
        {
            base.Insert(index, obj);
        }
    
        /// <summary>
        /// Removes the first element equal to obj, using ArrayList's Equals-based search; nothing
        /// happens if obj is absent.
        /// </summary>
        public void Remove(epjLink obj) 
        {
            base.Remove(obj);
        }
    
        /// <summary>
        /// The getter casts, so an element of another type stored through the base class throws
        /// InvalidCastException here.
        /// </summary>
        public new epjLink this[int index] 
        {
            get { return (epjLink)base[index]; }
            set { base[index] = value; }
        }
    }
    [Serializable]
    [EditorBrowsable( EditorBrowsableState.Advanced )]
    public class komponentlinkCollection: System.Collections.ArrayList {
    
        /// <summary>
        /// Same typed wrapper pattern as epjLinkCollection, for komponentlink; Add with no argument
        /// appends and returns a new empty komponentlink.
        /// </summary>
        public komponentlink Add(komponentlink obj) 
        {
            base.Add(obj);
            return obj;
        }
    
        public komponentlink Add()
        {
            return this.Add(new komponentlink());
        }
    
        public new void Insert(int index, komponentlink obj) 
        {
            base.Insert(index, obj);
        }
    
        public void Remove(komponentlink obj) 
        {
            base.Remove(obj);
        }
    
        public new komponentlink this[int index] 
        {
            get { return (komponentlink)base[index]; }
            set { base[index] = value; }
        }
    }
    [Serializable]
    [EditorBrowsable( EditorBrowsableState.Advanced )]
    public class gyldighetsperiodeCollection: System.Collections.ArrayList {
    
        public gyldighetsperiode Add(gyldighetsperiode obj) 
        {
            base.Add(obj);
            return obj;
        }
    
        public gyldighetsperiode Add()
        {
            return this.Add(new gyldighetsperiode());
        }
    
        public new void Insert(int index, gyldighetsperiode obj) 
        {
            base.Insert(index, obj);
        }
    
        public void Remove(gyldighetsperiode obj) 
        {
            base.Remove(obj);
        }
    
        public new gyldighetsperiode this[int index] 
        {
            get { return (gyldighetsperiode)base[index]; }
            set { base[index] = value; }
        }
    }
    [Serializable]
    [XmlRoot(ElementName="epjLink", Namespace="http://www.kith.no/xmlstds", IsNullable=false)]
    public class epjLink {
    
        [XmlElement(ElementName="linkTilKomponent", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __linkTilKomponent;
        [XmlElement(Type=typeof(Kith.XmlClasses.CV), ElementName="linktype", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public Kith.XmlClasses.CV __linktype;
        [XmlElement(Type=typeof(Kith.XmlClasses.CS), ElementName="linkstyrke", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public Kith.XmlClasses.CS __linkstyrke;
        [XmlElement(ElementName="merknad", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __merknad;
        [XmlElement(ElementName="linkFraKomponent", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __linkFraKomponent;
    }
    [Serializable]
    [XmlRoot(ElementName="gyldighetsperiode", Namespace="http://www.kith.no/xmlstds", IsNullable=false)]
    public class gyldighetsperiode {
    
        [XmlElement(ElementName="gyldigFra", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="dateTime", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public DateTime __gyldigFra;
        /// <summary>
        /// When false, the serializer omits gyldigFra, and the field's default DateTime.MinValue is
        /// never written; set the value through the gyldigFra property so the flag follows.
        /// </summary>
        [XmlIgnore]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public bool __gyldigFraSpecified;
        [XmlElement(ElementName="gyldigTil", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="dateTime", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public DateTime __gyldigTil;
        /// <summary>
        /// The same rule holds for gyldigTil, so a period may carry only a start, only an end, or
        /// neither in the output.
        /// </summary>
        [XmlIgnore]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public bool __gyldigTilSpecified;
        [XmlIgnore]
        public DateTime gyldigFra {
            get { return this.__gyldigFra; }
            set { this.__gyldigFra = value; __gyldigFraSpecified = true; }
        }
        [XmlIgnore]
        public DateTime gyldigTil {
            get { return this.__gyldigTil; }
            set { this.__gyldigTil = value; __gyldigTilSpecified = true; }
        }
    }
    [Serializable]
    [XmlRoot(ElementName="komponentlink", Namespace="http://www.kith.no/xmlstds", IsNullable=false)]
    public class komponentlink {
    
        [XmlElement(ElementName="linkTilKomponent", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public string __linkTilKomponent;
        [XmlElement(Type=typeof(Kith.XmlClasses.CV), ElementName="linktype", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public Kith.XmlClasses.CV __linktype;
        [XmlElement(Type=typeof(Kith.XmlClasses.CS), ElementName="linkstyrke", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds")]
        [EditorBrowsable( EditorBrowsableState.Advanced )]
        public Kith.XmlClasses.CS __linkstyrke;
    }
}
