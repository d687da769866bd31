/*
 * Holds the XmlSerializer classes for the TjenesteOversikt document: a root holding a list of
 * Tjeneste, each service holding ids, names, phone and URL entries, a date range, an HERId and a
 * list of RelaterteRoller, which can in turn point to a TilknyttetEnhet. In every class, public
 * fields with a double underscore carry the XmlElement attributes and are what gets written and
 * read. The properties with the same names are marked XmlIgnore and wrap those fields. Most of
 * these wrappers create the child object on first read, and the date wrappers also set the
 * matching Specified flag. TjenesteOversiktHandler works only through the root's
 * TjenesteCollection and the Tjeneste properties.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt.XmlClasses {
    using System.Runtime.InteropServices;
    using Felleskomponent1.XmlClasses;
    using Kith.XmlClasses;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;


    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="TjenesteOversikt", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt", IsNullable=false)]
    public partial class TjenesteOversikt : ConvertToTypeBase {
        #region Top Level Public Fields
        /// <summary>
        /// Because XmlElement is placed on a list, each service is written as a Tjeneste element
        /// directly under the root, with no wrapper element around the group.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Tjeneste), ElementName="Tjeneste", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public TjenesteCollection __TjenesteCollection;
        #endregion Top Level Public Fields

        #region Collection Subset Parts
        /// <summary>
        /// Returns the enumerator to give access to the underlying children
        /// </summary>
        [DispId(-4)]
        public System.Collections.IEnumerator GetEnumerator()
        {
            // This and the other collection helpers below go through the TjenesteCollection
            // property, so they never see a null list.
            return TjenesteCollection.GetEnumerator();
        }

        public Tjeneste Add(Tjeneste obj)
        {
            TjenesteCollection.Add(obj);
            return obj;
        }

        [System.Xml.Serialization.XmlIgnore]
        public Tjeneste this[int index]
        {
            get
            {
                // An index outside 0..Count-1 throws from List's indexer.
                return TjenesteCollection[index];
            }
        }

        [System.Xml.Serialization.XmlIgnore]
        public int Count
        {
            get
            {
                return TjenesteCollection.Count;
            }
        }

        public void Clear()
        {
            TjenesteCollection.Clear();
        }

        /// <summary>
        /// Fetches the service by index and then removes it by value, which removes the first
        /// match: if one instance sits at index 0 and index 3, Remove(3) takes out the entry at
        /// index 0.
        /// </summary>
        public Tjeneste Remove(int index)
        {
            Tjeneste obj = TjenesteCollection[index];
            TjenesteCollection.Remove(obj);
            return obj;
        }

        public void Remove(Tjeneste obj)
        {
            // If the service is not in the list, nothing changes; List.Remove's false result is
            // ignored.
            TjenesteCollection.Remove(obj); 
        }
        #endregion Collection Subset Parts

        #region Public Properties
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public TjenesteCollection TjenesteCollection {
            get {
                // Lazy creation means the setter may store null; the next read then replaces it
                // with a new, empty list.
                if ((this.__TjenesteCollection == null)) {
                    this.__TjenesteCollection = new TjenesteCollection();
                }
                return this.__TjenesteCollection;
            }
            set {
                this.__TjenesteCollection = value;
            }
        }
        #endregion Public Properties
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public partial class RelaterteRollerCollection : System.Collections.Generic.List<RelaterteRoller> {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public partial class TjenesteCollection : System.Collections.Generic.List<Tjeneste> {
    } 

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="Tjeneste", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt", IsNullable=false)]
    public partial class Tjeneste {
        #region Top Level Public Fields
        /// <summary>
        /// IsNullable=false means a null string is left out of the XML rather than written as nil;
        /// the same holds for the other string fields here.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="TjenesteId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __TjenesteId;

        [System.Xml.Serialization.XmlElementAttribute(ElementName="TjenesteNavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __TjenesteNavn;

        [System.Xml.Serialization.XmlElementAttribute(ElementName="TjenesteOmråde", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __TjenesteOmråde;

        [System.Xml.Serialization.XmlElementAttribute(ElementName="TjenesteLevertAv", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __TjenesteLevertAv;

        /// <summary>
        /// Since the TjenesteTlf getter always creates a TeleCom, only reading the property is
        /// enough to make an empty TjenesteTlf element appear on serialization; TjenesteURL behaves
        /// the same way.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TeleCom), ElementName="TjenesteTlf", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public TeleCom __TjenesteTlf;

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TeleCom), ElementName="TjenesteURL", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public TeleCom __TjenesteURL;

        /// <summary>
        /// DataType date writes only the date part, so the time of day held here is lost on
        /// serialization.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="FraDato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __FraDato;

        /// <summary>
        /// Named to match __FraDato under the XmlSerializer Specified naming pattern; only the
        /// FraDato and FraDatoUtc setters set it to true, and the constructor leaves it false.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __FraDatoSpecified;

        /// <summary>
        /// A nullable date paired with __TilDatoSpecified; both are set together only by the
        /// TilDato and TilDatoUtc setters when they are given a value.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="TilDato", Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.Nullable<System.DateTime> __TilDato;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __TilDatoSpecified;

        /// <summary>
        /// The handler fills Id and TypeId here, with TypeId taken from code list 9051.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Ident), ElementName="HERId", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Ident __HERId;

        /// <summary>
        /// Each entry is written as its own RelaterteRoller element directly inside Tjeneste.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(RelaterteRoller), ElementName="RelaterteRoller", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RelaterteRollerCollection __RelaterteRollerCollection;
        #endregion Top Level Public Fields

        /// <summary>
        /// FraDato starts at the current local time rather than at a default value, so a new
        /// service carries today's date in it until the setter changes it. TilDato starts as null.
        /// </summary>
        public Tjeneste() {
            this.__FraDato = System.DateTime.Now;
            // TilDato stays null on a new instance until a date is set; setting it to null
            // afterwards cannot clear it.
            this.__TilDato = null;
        }

        #region Public Properties
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string TjenesteId {
            get {
                return this.__TjenesteId;
            }
            set {
                this.__TjenesteId = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string TjenesteNavn {
            get {
                return this.__TjenesteNavn;
            }
            set {
                this.__TjenesteNavn = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string TjenesteOmråde {
            get {
                return this.__TjenesteOmråde;
            }
            set {
                this.__TjenesteOmråde = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string TjenesteLevertAv {
            get {
                return this.__TjenesteLevertAv;
            }
            set {
                this.__TjenesteLevertAv = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public TeleCom TjenesteTlf {
            get {
                if ((this.__TjenesteTlf == null)) {
                    this.__TjenesteTlf = new TeleCom();
                }
                return this.__TjenesteTlf;
            }
            set {
                this.__TjenesteTlf = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public TeleCom TjenesteURL {
            get {
                if ((this.__TjenesteURL == null)) {
                    this.__TjenesteURL = new TeleCom();
                }
                return this.__TjenesteURL;
            }
            set {
                this.__TjenesteURL = value;
            }
        }

        /// <summary>
        /// Setting the value also marks it as specified; AddTjeneste relies on this setter.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime FraDato {
            get {
                return this.__FraDato;
            }
            set {
                this.__FraDato = value;
                this.__FraDatoSpecified = true;
            }
        }

        /// <summary>
        /// Converts by DateTime.Kind: in a zone at UTC+1, a local value of 00:30 on a given day
        /// reads as 23:30 on the previous day in UTC, and because only the date is serialized, the
        /// written date differs by a day.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime FraDatoUtc {
            get {
                return __FraDato.ToUniversalTime();
            }
            set {
                // The setter stores local time: 09:00 UTC given in a UTC+1 zone is stored as 10:00
                // local, and a value of unspecified kind is treated as UTC.
                __FraDato = value.ToLocalTime();
                this.__FraDatoSpecified = true;
            }
        }

        /// <summary>
        /// Returns null until a value has been set, since the constructor leaves it null.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.Nullable<System.DateTime> TilDato {
            get {
                return this.__TilDato;
            }
            set {
                // Only a value with HasValue changes the field and the flag; a null value is
                // ignored.
                if (value.HasValue) {
                    this.__TilDato = value;
                    this.__TilDatoSpecified = true;
                }
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.Nullable<System.DateTime> TilDatoUtc {
            get {
                // Converts only a value that is present; a null passes through unchanged.
                if (__TilDato.HasValue) return __TilDato.Value.ToUniversalTime();
                return __TilDato;
            }
            set {
                // As with TilDato, a null is ignored, and a value is stored as local time after
                // conversion.
                if (value.HasValue) {
                    __TilDato = value.Value.ToLocalTime();
                    this.__TilDatoSpecified = true;
                }
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Ident HERId {
            get {
                // GetTjeneste depends on this lazy creation to read HERId.Id without a null check.
                if ((this.__HERId == null)) {
                    this.__HERId = new Ident();
                }
                return this.__HERId;
            }
            set {
                this.__HERId = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public RelaterteRollerCollection RelaterteRollerCollection {
            get {
                // Lazily created like the service list; reading it on a service with no roles adds
                // an empty list, which writes no elements.
                if ((this.__RelaterteRollerCollection == null)) {
                    this.__RelaterteRollerCollection = new RelaterteRollerCollection();
                }
                return this.__RelaterteRollerCollection;
            }
            set {
                this.__RelaterteRollerCollection = value;
            }
        }
        #endregion Public Properties
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="RelaterteRoller", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt", IsNullable=false)]
    public partial class RelaterteRoller {
        #region Top Level Public Fields
        /// <summary>
        /// Both CV fields, like the other reference fields in this class, are created empty on
        /// first read through their property, which then causes them to be written out.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="RolleNotat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CV __RolleNotat;

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CV), ElementName="RoleToPatient", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CV __RoleToPatient;

        /// <summary>
        /// Links a role to a TilknyttetEnhet, which in turn holds a contact organisation, a note
        /// and optionally a professional or person.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TilknyttetEnhet), ElementName="TilknyttetEnhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public TilknyttetEnhet __TilknyttetEnhet;

        /// <summary>
        /// The class types of HealthcareProfessional and Person come from the imported common
        /// namespaces and are reused by TilknyttetEnhet below.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HealthcareProfessional), ElementName="HealthcareProfessional", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public HealthcareProfessional __HealthcareProfessional;

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Person), ElementName="Person", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Person __Person;
        #endregion Top Level Public Fields

        #region Public Properties
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public CV RolleNotat {
            get {
                // Reading RolleNotat on a role that had none creates a blank CV that is then
                // included on serialization.
                if ((this.__RolleNotat == null)) {
                    this.__RolleNotat = new CV();
                }
                return this.__RolleNotat;
            }
            set {
                this.__RolleNotat = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public CV RoleToPatient {
            get {
                if ((this.__RoleToPatient == null)) {
                    this.__RoleToPatient = new CV();
                }
                return this.__RoleToPatient;
            }
            set {
                this.__RoleToPatient = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public TilknyttetEnhet TilknyttetEnhet {
            get {
                if ((this.__TilknyttetEnhet == null)) {
                    this.__TilknyttetEnhet = new TilknyttetEnhet();
                }
                return this.__TilknyttetEnhet;
            }
            set {
                this.__TilknyttetEnhet = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public HealthcareProfessional HealthcareProfessional {
            get {
                if ((this.__HealthcareProfessional == null)) {
                    this.__HealthcareProfessional = new HealthcareProfessional();
                }
                return this.__HealthcareProfessional;
            }
            set {
                this.__HealthcareProfessional = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Person Person {
            get {
                if ((this.__Person == null)) {
                    this.__Person = new Person();
                }
                return this.__Person;
            }
            set {
                this.__Person = value;
            }
        }
        #endregion Public Properties
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="TilknyttetEnhet", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt", IsNullable=false)]
    public partial class TilknyttetEnhet {
        #region Top Level Public Fields
        /// <summary>
        /// Organisation comes from the imported common namespaces; the Kontaktenhet getter creates
        /// one when it is missing.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Organisation), ElementName="Kontaktenhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Organisation __Kontaktenhet;

        /// <summary>
        /// Unlike the object fields, Merknad is a plain string with no lazy default, so it stays
        /// null and is omitted until it is set.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __Merknad;

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(HealthcareProfessional), ElementName="HealthcareProfessional", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public HealthcareProfessional __HealthcareProfessional;

        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Person), ElementName="Person", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/tjenesteoversikt")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Person __Person;
        #endregion Top Level Public Fields

        #region Public Properties
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Organisation Kontaktenhet {
            get {
                // Reading Kontaktenhet creates an empty Organisation that will then be written as
                // a Kontaktenhet element.
                if ((this.__Kontaktenhet == null)) {
                    this.__Kontaktenhet = new Organisation();
                }
                return this.__Kontaktenhet;
            }
            set {
                this.__Kontaktenhet = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string Merknad {
            get {
                return this.__Merknad;
            }
            set {
                this.__Merknad = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public HealthcareProfessional HealthcareProfessional {
            get {
                // Reading HealthcareProfessional or Person here also creates an empty object,
                // which makes the element appear on serialization.
                if ((this.__HealthcareProfessional == null)) {
                    this.__HealthcareProfessional = new HealthcareProfessional();
                }
                return this.__HealthcareProfessional;
            }
            set {
                this.__HealthcareProfessional = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Person Person {
            get {
                if ((this.__Person == null)) {
                    this.__Person = new Person();
                }
                return this.__Person;
            }
            set {
                this.__Person = value;
            }
        }
        #endregion Public Properties
    }
}
