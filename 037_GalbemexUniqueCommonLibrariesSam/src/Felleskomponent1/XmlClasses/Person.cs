/*
 * These are XML-serializable data classes for a person in the felleskomponent1 namespace: names,
 * birth date, coded values, identifiers, an address and telecom entries. Each value lives in a
 * public "__"-prefixed field that XmlSerializer reads and writes. An XmlIgnore property with the
 * plain name is the programming surface over that field. Setters typed as interfaces store
 * matching concrete objects directly and run any other implementation through ConvertToType.
 * Collection setters go through CollectionHelper.Copy, and enumerator properties keep their cursor
 * in a private field between reads. TeleComCollection and IdentCollection are typed wrappers over
 * ArrayList.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses
{
using System.ComponentModel;

[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(TypeName="Person", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
 public class Person : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.ConvertToTypeBase, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IPerson {
    
    /// <summary>
    /// This cursor is passed by ref to CollectionHelper.GetEnumerator, so its state stays on this
    /// instance between reads of IdentEnumerator.
    /// </summary>
    private System.Collections.IEnumerator _IdentEnum;

    /// <summary>
    /// This is the same kind of persisted cursor, used by TeleComCollection reads through
    /// TeleComEnumerator.
    /// </summary>
    private System.Collections.IEnumerator _teleComEnumerator;

    /// <summary>
    /// With IsNullable=false, a null value is left out of the XML instead of being written as
    /// xsi:nil.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(ElementName="FamilyName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public string __FamilyName;
    
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public string FamilyName {
        get {
            return this.__FamilyName;
        }
        set {
            this.__FamilyName = value;
        }
    }

    [System.Xml.Serialization.XmlElementAttribute(ElementName="MiddleName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public string __MiddleName;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public string MiddleName {
        get {
            return this.__MiddleName;
        }
        set {
            this.__MiddleName = value;
        }
    }

    [System.Xml.Serialization.XmlElementAttribute(ElementName="GivenName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public string __GivenName;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public string GivenName {
        get {
            return this.__GivenName;
        }
        set {
            this.__GivenName = value;
        }
    }

    /// <summary>
    /// DataType "date" means only the date part is written; any time of day in the DateTime is
    /// dropped on serialization.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(ElementName="DateOfBirth", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public System.DateTime __DateOfBirth;
    
    /// <summary>
    /// By the XmlSerializer Specified pattern, this flag decides whether __DateOfBirth is emitted,
    /// and it is set to true when the element is read. XmlIgnore keeps the flag itself out of the
    /// XML.
    /// </summary>
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public bool __DateOfBirthSpecified;

    /// <summary>
    /// This is read-only, so the flag changes only through the DateOfBirth setter or the public
    /// field.
    /// </summary>
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public bool DateOfBirthSpecified {
        get {
            return this.__DateOfBirthSpecified;
        }
    }

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public System.Nullable<System.DateTime> DateOfBirth {
        get {
            // When the flag is false the result is null, whatever __DateOfBirth holds; the
            // constructor has already set that field to the current time.
            if ((this.__DateOfBirthSpecified == false))
            {
                return new System.Nullable<System.DateTime>();
            }
            else
            {
                return new System.Nullable<System.DateTime>(this.__DateOfBirth);
            }
        }
        set {
            // Assigning null clears only the flag. The old date stays in __DateOfBirth but is no
            // longer serialized or returned.
            if ((value.HasValue == false))
            {
                this.__DateOfBirthSpecified = false;
            }
            else
            {
                this.__DateOfBirth = value.Value;
                this.__DateOfBirthSpecified = true;
            }
        }
    }

    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Sex", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Sex;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Sex {
        get {
            return this.__Sex;
        }
        set {
            this.__Sex = value;
        }
    }

    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Nationality", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Nationality;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Nationality {
        get {
            return this.__Nationality;
        }
        set {
            this.__Nationality = value;
        }
    }

    /// <summary>
    /// A collection field with XmlElement is written as repeated Ident elements directly under
    /// Person, with no wrapper element.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Ident), ElementName="Ident", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public IdentCollection __IdentCollection;

    /// <summary>
    /// The getter returns the live field, so changes made through it end up in the serialized data.
    /// The setter passes the field by ref so the helper can fill or replace the typed collection.
    /// </summary>
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public System.Collections.ArrayList IdentCollection {
        get {
            return this.__IdentCollection;
        }
        set {
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools.CollectionHelper.Copy<IdentCollection>(value, ref this.__IdentCollection);
        }
    }

    /// <summary>
    /// This reads through IdentCollection and shares _IdentEnum, so repeated reads continue from
    /// the same cursor.
    /// </summary>
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public System.Collections.IEnumerator IdentEnumerator {
        get {
            return Tools.CollectionHelper.GetEnumerator(this.IdentCollection, ref this._IdentEnum);
        }
    }

    /// <summary>
    /// The new Ident is not attached to this person; the caller has to add it to IdentCollection.
    /// </summary>
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IIdent CreateIdent()
    {
        return new Ident();
    }

    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Address), ElementName="Address", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public Address __Address;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IAddress Address {
        get {
            return this.__Address;
        }
        set {
            // An Address or null is stored as given. Any other IAddress implementation is replaced
            // by the result of ConvertToType<Address>(), so the field always holds the concrete
            // serializable type.
            if ((value is Address || value == null))
            {
                this.__Address = value as Address;
            }
            else
            {
                this.__Address = value.ConvertToType<Address>();
            }
        }
    }

    /// <summary>
    /// The returned Address is detached; it takes effect only once assigned to the Address
    /// property.
    /// </summary>
    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IAddress CreateAddress()
    {
        return new Address();
    }

    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TeleCom), ElementName="TeleCom", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public TeleComCollection __TeleComCollection;

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public System.Collections.ArrayList TeleComCollection {
        get {
            return this.__TeleComCollection;
        }
        set {
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools.CollectionHelper.Copy<TeleComCollection>(value, ref this.__TeleComCollection);
        }
    }

    [System.Xml.Serialization.XmlIgnoreAttribute()]
    public System.Collections.IEnumerator TeleComEnumerator {
        get {
            return Tools.CollectionHelper.GetEnumerator(this.TeleComCollection, ref this._teleComEnumerator);
        }
    }

    public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.ITeleCom CreateTeleCom()
    {
        return new TeleCom();
    }
    
    public Person() {
        // The flag stays false here, so DateOfBirth reads null until it is assigned even though
        // the field now holds the current time.
        this.__DateOfBirth = System.DateTime.Now;
    }
}
    
    /// <summary>
    /// A telecom entry made of a coded type and an address value, serialized as TeleCom in the
    /// felleskomponent1 namespace.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="TeleCom", Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class TeleCom : Messages.Common.ConvertToTypeBase, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.ITeleCom {
        
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="TypeTelecom", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __TypeTelecom;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS TypeTelecom {
            get {
                return this.__TypeTelecom;
            }
            set {
                this.__TypeTelecom = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL), ElementName="TeleAddress", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL __TeleAddress;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IUrl TeleAddress {
            get {
                return this.__TeleAddress;
            }
            set {
                // This follows the same rule as Person.Address: a URL or null is kept as is, and
                // any other IUrl is converted to URL.
                if ((value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL || value == null))
                {
                    this.__TeleAddress = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL;
                }
                else
                {
                    this.__TeleAddress = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL>();
                }
            }
        }

        /// <summary>
        /// The new URL is not linked to TeleAddress until the caller assigns it.
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IUrl CreateUrl()
        {
            return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL();
        }
    }
    
    /// <summary>
    /// The typed members only add overloads. Items of other types can still enter through the base
    /// ArrayList Add(object), and the indexer cast then throws InvalidCastException when such an
    /// item is read.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class TeleComCollection : System.Collections.ArrayList {
        
        /// <summary>
        /// Returns the same object so the caller can keep filling it after appending.
        /// </summary>
        public TeleCom Add(TeleCom obj)
        {
            base.Add(obj);
            return obj;
        }
        
        /// <summary>
        /// Creates an empty TeleCom, appends it and returns it, so it can be populated in place.
        /// </summary>
        public TeleCom Add()
        {
            return this.Add(new TeleCom());
        }
        
        /// <summary>
        /// ArrayList throws ArgumentOutOfRangeException when index is below 0 or above Count; index
        /// equal to Count appends.
        /// </summary>
        public void Insert(int index, TeleCom obj)
        {
            base.Insert(index, obj);
        }
        
        /// <summary>
        /// Removes the first item equal to obj and does nothing when none matches.
        /// </summary>
        public void Remove(TeleCom obj)
        {
            base.Remove(obj);
        }
        
        /// <summary>
        /// Hides the base indexer with a TeleCom-typed one; the getter casts each stored item.
        /// </summary>
        public TeleCom this[int index] {
            get {
                return ((TeleCom)(base[index]));
            }
            set {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    /// A typed list of Ident items with the same members and cast rules as TeleComCollection.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class IdentCollection : System.Collections.ArrayList {
        
        public Ident Add(Ident obj)
        {
            base.Add(obj);
            return obj;
        }
        
        /// <summary>
        /// Appends a fresh Ident and returns it for the caller to fill in.
        /// </summary>
        public Ident Add()
        {
            return this.Add(new Ident());
        }
        
        public void Insert(int index, Ident obj)
        {
            base.Insert(index, obj);
        }
        
        public void Remove(Ident obj)
        {
            base.Remove(obj);
        }
        
        /// <summary>
        /// The getter casts, so a non-Ident item stored through the base ArrayList makes it throw.
        /// </summary>
        public Ident this[int index] {
            get {
                return ((Ident)(base[index]));
            }
            set {
                base[index] = value;
            }
        }
    }
}
