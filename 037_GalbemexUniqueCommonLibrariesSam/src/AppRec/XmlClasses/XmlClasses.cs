/*
 * Defines the classes that XmlSerializer maps to and from an application receipt (AppRec) XML
 * document and the health care provider parts nested inside it. Each XML element is a public
 * double-underscore field whose XmlElement attribute sets its name, its type and whether it is
 * namespace-qualified. EditorBrowsable(Advanced) hides those fields from basic IntelliSense, and
 * XmlIgnore keeps the plain-named wrapper properties and the enumerators out of the XML. Repeating
 * elements are held in typed ArrayList subclasses, which the serializer writes as repeated sibling
 * elements with no wrapping element. The classes nest as AppRec, then Sender/Receiver, then HCP,
 * then Inst or HCProf, then Dept, HCPerson and AdditionalId.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses
{
    #pragma warning disable 1591
    #pragma warning disable 1570
    #pragma warning disable 1591

    using System.Xml.Serialization;
    using System.ComponentModel;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Xml.Schema;
    using Kith.XmlClasses;
    using Common;
    
    
    /// <summary>
    ///Applikasjonskvittering
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("AppRec", IsNullable=false)]
    public class AppRec : ConvertToTypeBase
    {
        
        /// <summary>
        ///Kvitteringsmeldingens type samhandlingsmelding:121
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="MsgType", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __MsgType;
        
        /// <summary>
        ///Første og andre ledd i den nasjonale implementasjonsspesifikasjonen for applikasjonskvittering
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="MIGversion", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        
        /// <summary>
        ///Name of the sending software
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="SoftwareName", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __SoftwareName;
        
        /// <summary>
        ///Versjon av sendende programvare
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="SoftwareVersion", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __SoftwareVersion;
        
        /// <summary>
        ///Creation date and time
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="GenDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="dateTime")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.DateTime __GenDate;
        
        /// <summary>
        /// XmlSerializer treats a bool field named after a member plus "Specified" as that member's
        /// presence flag. While the flag is false, the GenDate element is left out on write. On
        /// read, the serializer sets the flag to true when the element is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public bool __GenDateSpecified;
        
        /// <summary>
        ///Message ID
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Id;
        
        /// <summary>
        ///Meldingens avsender
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Sender), ElementName="Sender", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Sender __Sender;
        
        /// <summary>
        ///Meldingens mottaker
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Receiver), ElementName="Receiver", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Receiver __Receiver;
        
        /// <summary>
        ///Status av applikasjonskvittering samhandlingsmelding:123
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __Status;
        
        /// <summary>
        ///Returkode applikasjonskvittering samhandlingsmelding:122
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="Error", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CVCollection __ErrorCollection;
        
        /// <summary>
        ///Identifikator på opprinnelig melding som medfører generering av denne kvittering
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(OriginalMsgId), ElementName="OriginalMsgId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public OriginalMsgId __OriginalMsgId;
        
        /// <summary>
        ///Creation date and time
        ///</summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime GenDate 
        { 
            // This is the wrapper meant for code use. It is ignored by the serializer, which works
            // on __GenDate directly.
            get { return __GenDate;}
            set 
            { 
                __GenDate = value; 
                // Assigning through the property also marks the date as present, so a value set
                // here is written out. Assigning __GenDate directly does not set the flag.
                __GenDateSpecified=true; 
            }
        } 
        
        public AppRec ()
        {
        // Seeds the date with local time but writes the field directly, so __GenDateSpecified
        // stays false. Unless GenDate is set through the property or the flag is set, no GenDate
        // element is serialized.
        __GenDate = System.DateTime.Now;
        }
    }
    
    /// <summary>
    ///Avdeling eller seksjon som institusjonen er delt opp i
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Dept", IsNullable=false)]
    public class Dept : IAdditionalIdCollectionParent
    {
        
        
        /// <summary>
        ///Type av setting (HL7) samhandlingsmelding:179
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __Type;
        
        /// <summary>
        ///Name
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Name", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Name;
        
        /// <summary>
        ///Local identity
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Id;
        
        /// <summary>
        ///Type identitet (HL7)
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        
        /// <summary>
        ///Option for extra identifier
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        
        /// <summary>
        /// Wraps the serialized field under a plain name. XmlIgnore stops the same data from being
        /// written a second time.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public AdditionalIdCollection AdditionalIdCollection 
        { 
            get { return __AdditionalIdCollection;}
            set { __AdditionalIdCollection = value;}
        }
        
        /// <summary>
        /// Caches one enumerator per object, so every reader of AdditionalIdEnumerator shares its
        /// position.
        /// </summary>
        IEnumerator _additionalIdEnumerator;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator AdditionalIdEnumerator
        {
            get
            {
                // When no AdditionalId element was read or added, there is nothing to enumerate,
                // and callers get null instead of an empty enumerator.
                if(__AdditionalIdCollection == null) { return null; }
                
                if (_additionalIdEnumerator == null)
                {
                    // Created on first access only. Assigning a different collection later does
                    // not replace an enumerator that has already been cached.
                    _additionalIdEnumerator = __AdditionalIdCollection.GetEnumerator();
                }
                
                // Because the same instance is returned each time, a second pass starts where the
                // first stopped unless Reset is called. Changing the collection after this point
                // makes the next MoveNext throw InvalidOperationException, as ArrayList
                // enumerators do.
                return _additionalIdEnumerator;
            }
        }
        
        /// <summary>
        /// This is the plain-named wrapper over __Name. XmlIgnore keeps it from duplicating the
        /// Name element.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string Name 
        { 
            get {return __Name;}
            set {__Name = value;}
        }
        
        
        /// <summary>
        /// All fields start as null. Because IsNullable is false on every element, null fields are
        /// omitted on write rather than written as nil.
        /// </summary>
        public Dept ()
        {
        }
        
    }
    
    /// <summary>
    ///Health Care Provider
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("HCP", IsNullable=false)]
    public class HCP
    {
        
        /// <summary>
        /// XmlIgnore keeps this enumerator field out of the serialized HCP.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator enumTele;
        
        /// <summary>
        ///Helsetjeneste som i denne sammenheng vil være en virksomhet/institusjon som yter helsehjelp eller andre som har avtale med helseforetaket om ytelse av helsetjenester.
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Inst), ElementName="Inst", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Inst __Inst;
        
        /// <summary>
        ///Person i helsepersonellregisteret
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HCProf), ElementName="HCProf", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public HCProf __HCProf;
        
        /// <summary>
        ///Spesialitet/tilleggskompetanse
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="MedSpeciality", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CV __MedSpeciality;
        
        /// <summary>
        ///Helsepersonellets addresse
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Address), ElementName="Address", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Address __Address;
        
        
        /// <summary>
        /// Inst, HCProf, MedSpeciality and Address all start null. The serializer fills only those
        /// present in the input.
        /// </summary>
        public HCP ()
        {
        }
    }
    
    /// <summary>
    ///Person of HCPerson health professional
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("HCPerson", IsNullable=false)]
    public class HCPerson : IAdditionalIdCollectionParent
    {
        
        
        /// <summary>
        ///Name
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Name", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Name;
        
        /// <summary>
        ///Identifikator for helsepersonellet
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Id;
        
        /// <summary>
        ///Type identitet (HL7)
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        
        /// <summary>
        ///Valgfri tilleggsidentifikator
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        
        /// <summary>
        /// Works the same way as the Dept wrapper: a plain-named view of the AdditionalId elements
        /// that is excluded from serialization.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public AdditionalIdCollection AdditionalIdCollection 
        { 
            get { return __AdditionalIdCollection;}
            set { __AdditionalIdCollection = value;}
        }
        
        /// <summary>
        /// A per-person cached enumerator, shared by every caller of AdditionalIdEnumerator.
        /// </summary>
        IEnumerator _additionalIdEnumerator;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator AdditionalIdEnumerator
        {
            get
            {
                // Returns null, not an empty enumerator, when the person has no AdditionalId
                // elements.
                if(__AdditionalIdCollection == null) { return null; }
                
                if (_additionalIdEnumerator == null)
                {
                    // Built once from the collection present at first access and reused
                    // afterwards.
                    _additionalIdEnumerator = __AdditionalIdCollection.GetEnumerator();
                }
                
                return _additionalIdEnumerator;
            }
        }
        
        
        public HCPerson ()
        {
        }
    }
    
    /// <summary>
    ///Informasjon om helsepersonell
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("HCProf", IsNullable=false)]
    public class HCProf : IAdditionalIdCollectionParent
    {
        
        
        /// <summary>
        ///Type profesjon (HL7)
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __Type;
        
        /// <summary>
        ///Name
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Name", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Name;
        
        /// <summary>
        ///Identifikator for helsepersonellet
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Id;
        
        /// <summary>
        ///Type identitet (HL7)
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        
        /// <summary>
        ///Valgfri tilleggsidentifikator
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        
        /// <summary>
        /// The same wrapper pattern as Dept and HCPerson, applied to the professional's
        /// AdditionalId elements.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public AdditionalIdCollection AdditionalIdCollection 
        { 
            get { return __AdditionalIdCollection;}
            set { __AdditionalIdCollection = value;}
        }
        
        /// <summary>
        /// Holds the lazily created enumerator, so its position carries over between reads.
        /// </summary>
        IEnumerator _additionalIdEnumerator;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator AdditionalIdEnumerator
        {
            get
            {
                // A null collection yields a null enumerator, so callers must check before calling
                // MoveNext.
                if(__AdditionalIdCollection == null) { return null; }
                
                if (_additionalIdEnumerator == null)
                {
                    // Created only on first access. A later collection swap keeps the earlier
                    // enumerator.
                    _additionalIdEnumerator = __AdditionalIdCollection.GetEnumerator();
                }
                
                return _additionalIdEnumerator;
            }
        }
        
        
        public HCProf ()
        {
        }
    }
    
    /// <summary>
    ///Enhet/institusjon/virksomhet hvor helsepersonellet har sin tilknytning i relasjonen mellom stillingen og institusjonen.
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Inst", IsNullable=false)]
    public class Inst : IAdditionalIdCollectionParent
    {
        
        /// <summary>
        /// Both enumerator fields are public but XmlIgnore'd, so they are never read from or
        /// written to the XML.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator enumDept;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator enumHCPerson;
        
        /// <summary>
        ///Navn på virksomheten
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Name", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Name;
        
        /// <summary>
        ///Primærnøkkel for virksomheten
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Id;
        
        /// <summary>
        ///Type av setting (HL7)
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        
        /// <summary>
        /// Each department is serialized as its own Dept element directly under Inst, and there is
        /// no surrounding list element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Dept), ElementName="Dept", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public DeptCollection __DeptCollection;
        
        /// <summary>
        ///Option for extra identifier
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        
        /// <summary>
        /// Persons follow the AdditionalId elements as repeated HCPerson elements. When the
        /// collection is null, nothing is written.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HCPerson), ElementName="HCPerson", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public HCPersonCollection __HCPersonCollection;
        
        /// <summary>
        /// A plain-named access to the institution's AdditionalId elements, kept out of
        /// serialization.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public AdditionalIdCollection AdditionalIdCollection 
        { 
            get { return __AdditionalIdCollection;}
            set { __AdditionalIdCollection = value;}
        }
        
        /// <summary>
        /// Only the AdditionalId list gets a cached enumerator here. Departments and persons have
        /// only the separate public enumerator fields.
        /// </summary>
        IEnumerator _additionalIdEnumerator;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public IEnumerator AdditionalIdEnumerator
        {
            get
            {
                // Returns null when the institution has no extra ids.
                if(__AdditionalIdCollection == null) { return null; }
                
                if (_additionalIdEnumerator == null)
                {
                    // Built the first time it is needed and returned unchanged on every later
                    // read.
                    _additionalIdEnumerator = __AdditionalIdCollection.GetEnumerator();
                }
                
                return _additionalIdEnumerator;
            }
        }
        
        
        /// <summary>
        /// All collections start null, so code adding departments or persons must create the
        /// collection first.
        /// </summary>
        public Inst ()
        {
        }
    }
    
    /// <summary>
    ///Kodeverdi/verdier som beskriver evt feil som er oppstått i det meldingen er validert.
    ///</summary>
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.SerializableAttribute()]
    public class CVCollection : System.Collections.ArrayList
    {
        
        /// <summary>
        /// Stores the item and returns the same instance, so calls can be chained or the item
        /// filled in afterwards.
        /// </summary>
        public CV Add(CV obj)
        {
            base.Add(obj);
            return obj;
        }
        
        public CV Add()
        {
            // Creates a default CV, appends it and hands it back for the caller to fill in place.
            return Add(new CV());
        }
        
        public void Insert(int index, CV obj)
        {
            // Inherits ArrayList's bounds rule: index 0..Count is allowed, and anything else
            // throws ArgumentOutOfRangeException.
            base.Insert(index, obj);
        }
        
        public void Remove(CV obj)
        {
            // Removes only the first match found by Equals. When the item is missing, nothing
            // happens.
            base.Remove(obj);
        }
        
        public CV this[int index]
        {
            get
            {
                // The cast means an object of another type stored through the inherited
                // ArrayList.Add(object) throws InvalidCastException when read here. An index
                // outside 0..Count-1 throws ArgumentOutOfRangeException.
                return ((CV)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    ///Person of HCPerson health professional
    ///</summary>
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.SerializableAttribute()]
    public class HCPersonCollection : System.Collections.ArrayList
    {
        
        public HCPerson Add(HCPerson obj)
        {
            // A typed Add for HCPerson that returns the added instance.
            base.Add(obj);
            return obj;
        }
        
        public HCPerson Add()
        {
            // Appends a new empty HCPerson and returns it so its fields can be set afterwards.
            return Add(new HCPerson());
        }
        
        public void Insert(int index, HCPerson obj)
        {
            // Index must be between 0 and Count inclusive.
            base.Insert(index, obj);
        }
        
        public void Remove(HCPerson obj)
        {
            // Only the first equal element is removed.
            base.Remove(obj);
        }
        
        public HCPerson this[int index]
        {
            get
            {
                // The typed read casts to HCPerson and so fails on any other element type.
                return ((HCPerson)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    ///Avdeling eller seksjon som institusjonen er delt opp i
    ///</summary>
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.SerializableAttribute()]
    public class DeptCollection : System.Collections.ArrayList
    {
        
        public Dept Add(Dept obj)
        {
            // Returns the Dept just stored, which allows chaining.
            base.Add(obj);
            return obj;
        }
        
        public Dept Add()
        {
            // Creates and appends a Dept whose fields and AdditionalId collection are all null.
            return Add(new Dept());
        }
        
        public void Insert(int index, Dept obj)
        {
            // Example: with Count 2, indexes 0, 1 and 2 are valid, and 2 appends at the end.
            base.Insert(index, obj);
        }
        
        public void Remove(Dept obj)
        {
            // When the Dept is not present, the list is left unchanged.
            base.Remove(obj);
        }
        
        public Dept this[int index]
        {
            get
            {
                // The cast throws InvalidCastException for elements that are not Dept.
                return ((Dept)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    ///Optional additional business identifiers for e.g. institutions, persons, departments, chapters etc.
    /// </summary>
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.SerializableAttribute()]
    public class AdditionalIdCollection : System.Collections.ArrayList
    {
        
        public AdditionalId Add(AdditionalId obj)
        {
            // A typed Add for AdditionalId. The instance passed in is stored, not a copy of it.
            base.Add(obj);
            return obj;
        }
        
        public AdditionalId Add()
        {
            // Appends a fresh AdditionalId and returns it for filling.
            return Add(new AdditionalId());
        }
        
        public void Insert(int index, AdditionalId obj)
        {
            // Follows ArrayList's Insert bounds of 0..Count.
            base.Insert(index, obj);
        }
        
        public void Remove(AdditionalId obj)
        {
            // Removes the first element equal to the argument, if any.
            base.Remove(obj);
        }
        
        public AdditionalId this[int index]
        {
            get
            {
                // The cast to AdditionalId fails for any other element type that was stored
                // through the base class.
                return ((AdditionalId)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    /// Uniform Resource Locator  is a character string consisting of a
    /// specifier for a communication action and a
    /// specifier for an object communicated with (address to a local or
    /// remote objecy, such as a local file or a World Wide Web URL).
    /// Object is any accessible information entity.
    ///</summary>
    [System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.SerializableAttribute()]
    public class URLCollection : System.Collections.ArrayList
    {
        
        public URL Add(URL obj)
        {
            // A typed Add for URL that returns the stored instance.
            base.Add(obj);
            return obj;
        }
        
        public URL Add()
        {
            // Appends a new default URL and returns it.
            return Add(new URL());
        }
        
        public void Insert(int index, URL obj)
        {
            // Shifts later elements up by one. An index outside 0..Count throws.
            base.Insert(index, obj);
        }
        
        public void Remove(URL obj)
        {
            // Has no effect when the URL is absent.
            base.Remove(obj);
        }
        
        public URL this[int index]
        {
            get
            {
                // Casts to URL, so other element types throw InvalidCastException.
                return ((URL)(base[index]));
            }
            set
            {
                base[index] = value;
            }
        }
    }
    
    /// <summary>
    ///Avsenderen av meldingen
    ///</summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute("Sender")]
    public class Sender
    {
        
        /// <summary>
        ///Avsender en helsetjeneste eller helsepersonell.
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Role), ElementName="Role", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Role __Role;
        
        /// <summary>
        ///Health Care Provider
        ///</summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public HCP __HCP;
        
        
        /// <summary>
        /// Both Role and HCP start null and are filled by the serializer only when present in the
        /// input.
        /// </summary>
        public Sender ()
        {
        }
    }
}
