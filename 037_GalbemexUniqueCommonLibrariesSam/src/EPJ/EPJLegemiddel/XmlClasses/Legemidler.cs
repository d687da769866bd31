// The content classes of the EPJ medication component (Legemidler, root in the epj3 namespace) that EPJLegemiddelHandler reads and writes;
// for the handler's uses. Element names are the field names without "__"; the meta attributes are EPJKomponent's. Which parent holds which
// child follows the handler's targeting.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.XmlClasses
{
    /// <summary>
    /// An EPJ medication component: the EPJ meta attributes, marked as medication information.
    /// </summary>
    [Serializable]
    public abstract class LegemiddelKomponent : EPJKomponent
    {
        /// <summary>
        /// Marks the component as medication information. No file gives the basic component type or the component type
        /// identifier of these components, so those stay unset.
        /// </summary>
        public void setMetaData()
        {
            // None of the classes here calls this from a constructor, so a component built in code
            // carries the Legemidler category only after this has been called on that same
            // instance. It overwrites only the category and nothing else, so a second call does no
            // harm.
            this.informasjonskategori = informasjonskategori.Legemidler;
        }
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Legemidler : LegemiddelKomponent, ILegemiddelinfoCollectionParent, ILegemidlerAdministrertVedOverforingCollectionParent
    {
        /// <summary>
        /// Each item is written as its own Legemiddelinfo element directly under the root, in list
        /// order, with no wrapper element around the list. A null list writes no such element at
        /// all.
        /// </summary>
        [XmlElement(Type = typeof(Legemiddelinfo), ElementName = "Legemiddelinfo", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public LegemiddelinfoCollection __LegemiddelinfoCollection;
        /// <summary>
        /// This list is untyped, and the XmlElement Type is the serializer's only mapping for its
        /// items. An item of any other type makes serialization throw, and nothing at compile time
        /// stops one from being added.
        /// </summary>
        [XmlElement(Type = typeof(LegemidlerAdministrertVedOverforing), ElementName = "LegemidlerAdministrertVedOverforing", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __LegemidlerAdministrertVedOverforingCollection;

        /// <summary>
        /// XmlIgnore on this wrapper and the others stops the serializer from also writing the same
        /// data through the property. Only the __ field carries the element.
        /// </summary>
        [XmlIgnore]
        public LegemiddelinfoCollection LegemiddelinfoCollection { get { return __LegemiddelinfoCollection; } set { __LegemiddelinfoCollection = value; } }
        /// <summary>
        /// This walk position is stored by the caller and is neither created from the list nor
        /// reset with it. If the list is replaced, the field still points into the old one. If the
        /// list is changed, an ArrayList enumerator throws on its next MoveNext.
        /// </summary>
        [XmlIgnore]
        public IEnumerator LegemiddelinfoEnum;
        /// <summary>
        /// This explicit implementation forwards to the public field. Code that holds the internal
        /// interface and code that holds the class therefore read and write one stored enumerator.
        /// </summary>
        IEnumerator ILegemiddelinfoCollectionParent.LegemiddelinfoEnum { get { return LegemiddelinfoEnum; } set { LegemiddelinfoEnum = value; } }
        [XmlIgnore]
        public ArrayList LegemidlerAdministrertVedOverforingCollection { get { return __LegemidlerAdministrertVedOverforingCollection; } set { __LegemidlerAdministrertVedOverforingCollection = value; } }
        /// <summary>
        /// This is a plain stored field, like LegemiddelinfoEnum, and the interface member below
        /// reads and writes it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator LegemidlerAdministrertVedOverforingEnum;
        IEnumerator ILegemidlerAdministrertVedOverforingCollectionParent.LegemidlerAdministrertVedOverforingEnum { get { return LegemidlerAdministrertVedOverforingEnum; } set { LegemidlerAdministrertVedOverforingEnum = value; } }
    }

    /// <summary>One medicine: its prescription, its simplified prescription and what was given of it at the transfer.</summary>
    [Serializable]
    public class Legemiddelinfo : LegemiddelKomponent, IForskrivningsinfoParent, ILegemidlerAdministrertVedOverforingSingleParent
    {
        /// <summary>
        /// The serializer writes fields in their declared order, so the children come out as
        /// Forskrivningsinfo, then ForenkletForskrivning, then LegemidlerAdministrertVedOverforing.
        /// Moving a field moves its element, and a null field is left out.
        /// </summary>
        [XmlElement(Type = typeof(Forskrivningsinfo), ElementName = "Forskrivningsinfo", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Forskrivningsinfo __Forskrivningsinfo;
        /// <summary>
        /// This child is reached only through its field, because there is no wrapper property and
        /// no parent interface for it as there are for the other two.
        /// </summary>
        [XmlElement(Type = typeof(ForenkletForskrivning), ElementName = "ForenkletForskrivning", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ForenkletForskrivning __ForenkletForskrivning;
        /// <summary>
        /// This child holds a Legemiddelinfo of its own, so the two types nest in each other. The
        /// graph must stay a tree, because an object that leads back to itself makes XmlSerializer
        /// fail with a circular reference.
        /// </summary>
        [XmlElement(Type = typeof(LegemidlerAdministrertVedOverforing), ElementName = "LegemidlerAdministrertVedOverforing", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public LegemidlerAdministrertVedOverforing __LegemidlerAdministrertVedOverforing;

        [XmlIgnore]
        public Forskrivningsinfo Forskrivningsinfo { get { return __Forskrivningsinfo; } set { __Forskrivningsinfo = value; } }
        [XmlIgnore]
        public LegemidlerAdministrertVedOverforing LegemidlerAdministrertVedOverforing { get { return __LegemidlerAdministrertVedOverforing; } set { __LegemidlerAdministrertVedOverforing = value; } }
    }

    /// <summary>A medicine given at the transfer, by health personnel or by the patient.</summary>
    [Serializable]
    public class LegemidlerAdministrertVedOverforing : LegemiddelKomponent, ILegemiddelinfoSingleParent
    {
        [XmlElement(Type = typeof(Legemiddelinfo), ElementName = "Legemiddelinfo", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Legemiddelinfo __Legemiddelinfo;
        /// <summary>
        /// Both lists are written as repeated elements in list order after Legemiddelinfo. They
        /// have no wrapper properties, so code uses these fields directly.
        /// </summary>
        [XmlElement(Type = typeof(AdmAvHelsepersonell), ElementName = "AdmAvHelsepersonell", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdmAvHelsepersonellCollection __AdmAvHelsepersonellCollection;
        [XmlElement(Type = typeof(Egenadministrering), ElementName = "Egenadministrering", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public EgenadministreringCollection __EgenadministreringCollection;

        /// <summary>
        /// The caller sets these walk positions, for example from
        /// __AdmAvHelsepersonellCollection.GetEnumerator(). Nothing here fills them or resets them
        /// when the lists change.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AdmAvHelsepersonellEnumerator;
        [XmlIgnore]
        public IEnumerator EgenadministreringEnumerator;
        [XmlIgnore]
        public Legemiddelinfo Legemiddelinfo { get { return __Legemiddelinfo; } set { __Legemiddelinfo = value; } }
    }

    /// <summary>
    /// This class is not a LegemiddelKomponent, so it has no EPJ meta attributes and no
    /// setMetaData. The same holds for the other plain content classes below.
    /// </summary>
    [Serializable]
    public class Forskrivningsinfo
    {
        /// <summary>
        /// Text fields are written as they are, and a null string leaves its element out.
        /// </summary>
        [XmlElement(ElementName = "BruksomradeTekst", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BruksomradeTekst;
        [XmlElement(ElementName = "DosVeiledEnkel", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DosVeiledEnkel;
        [XmlElement(ElementName = "Nr", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Nr;
        [XmlElement(ElementName = "Navn", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Navn;
        [XmlElement(ElementName = "GeneriskNavn", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __GeneriskNavn;
        [XmlElement(Type = typeof(CS), ElementName = "Atc", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Atc;
        [XmlElement(Type = typeof(CS), ElementName = "Legemiddelform", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Legemiddelform;
        [XmlElement(Type = typeof(PQ), ElementName = "Styrke", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __Styrke;
        [XmlElement(Type = typeof(CS), ElementName = "Bruk", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Bruk;
        [XmlElement(Type = typeof(TS), ElementName = "DoseringStarttidspunkt", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DoseringStarttidspunkt;
        [XmlElement(Type = typeof(TS), ElementName = "DoseringSluttidspunkt", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DoseringSluttidspunkt;
        /// <summary>
        /// A bool can never be null, so the serializer relies on the Specified field below to
        /// decide whether this element is written.
        /// </summary>
        [XmlElement(ElementName = "SkalIkkeTasSammenMedAnnetLegemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "boolean"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SkalIkkeTasSammenMedAnnetLegemiddel;
        /// <summary>
        /// The serializer finds this field by its name, which is the member name plus Specified. It
        /// writes the element only while this is true, and it sets this to true on read when the
        /// element is present.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SkalIkkeTasSammenMedAnnetLegemiddelSpecified;

        [XmlIgnore]
        public bool SkalIkkeTasSammenMedAnnetLegemiddel
        {
            get { return __SkalIkkeTasSammenMedAnnetLegemiddel; }
            // Setting the value through the property marks it as given. For example, on a new
            // object the element is absent, and after SkalIkkeTasSammenMedAnnetLegemiddel = false
            // it is written with the value false. Assigning __SkalIkkeTasSammenMedAnnetLegemiddel
            // directly still leaves the element out unless the Specified field is also set.
            set { __SkalIkkeTasSammenMedAnnetLegemiddel = value; __SkalIkkeTasSammenMedAnnetLegemiddelSpecified = true; }
        }
    }

    [Serializable]
    public class ForenkletForskrivning
    {
        /// <summary>
        /// The status and multidose fields are coded values, while ReseptId and Merknad are plain
        /// text with no format check here.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "StatusTilForskrivningen", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __StatusTilForskrivningen;
        [XmlElement(Type = typeof(CS), ElementName = "InngaarIMultidose", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __InngaarIMultidose;
        [XmlElement(ElementName = "ReseptId", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ReseptId;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    [Serializable]
    public class AdmAvHelsepersonell
    {
        /// <summary>
        /// AdmAvHelsepersonell and Egenadministrering use the same element names for dose, start
        /// and end. When the XML is read, only the parent element tells the two kinds apart.
        /// </summary>
        [XmlElement(Type = typeof(PQ), ElementName = "AdmEnkeltdose", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __AdmEnkeltdose;
        [XmlElement(Type = typeof(TS), ElementName = "AdmStart", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __AdmStart;
        [XmlElement(Type = typeof(TS), ElementName = "AdmSlutt", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __AdmSlutt;
        [XmlElement(Type = typeof(CS), ElementName = "AdmStatus", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __AdmStatus;
        /// <summary>
        /// There is a single AdministrertLegemiddel per entry here, whereas Egenadministrering can
        /// list several UtlevertLegemiddel.
        /// </summary>
        [XmlElement(Type = typeof(AdministrertLegemiddel), ElementName = "AdministrertLegemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdministrertLegemiddel __AdministrertLegemiddel;
    }

    [Serializable]
    public class Egenadministrering
    {
        [XmlElement(Type = typeof(PQ), ElementName = "AdmEnkeltdose", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __AdmEnkeltdose;
        [XmlElement(Type = typeof(TS), ElementName = "AdmStart", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __AdmStart;
        [XmlElement(Type = typeof(TS), ElementName = "AdmSlutt", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __AdmSlutt;
        [XmlElement(Type = typeof(UtlevertLegemiddel), ElementName = "UtlevertLegemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public UtlevertLegemiddelCollection __UtlevertLegemiddelCollection;

        /// <summary>
        /// Like the walk fields above, this is set by the caller and is not tied to
        /// __UtlevertLegemiddelCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator UtlevertLegemiddelEnumerator;
    }

    [Serializable]
    public class AdministrertLegemiddel
    {
        /// <summary>
        /// Kvantum is kept as text, so the serializer neither parses it nor checks it as a number.
        /// </summary>
        [XmlElement(ElementName = "Kvantum", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Kvantum;
    }

    [Serializable]
    public class UtlevertLegemiddel
    {
        /// <summary>
        /// This is text like Kvantum, and a caller that needs a number must parse it.
        /// </summary>
        [XmlElement(ElementName = "AntEnkeltdoser", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __AntEnkeltdoser;
    }

    /// <summary>
    /// Add(Legemiddelinfo) is an extra overload and does not replace ArrayList.Add(object), which
    /// stays callable, so the type check applies only when callers pick this overload. It returns
    /// its argument so that a new item can be filled in the same expression.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class LegemiddelinfoCollection : ArrayList
    {
        public Legemiddelinfo Add(Legemiddelinfo obj) { base.Add(obj); return obj; }
    }

    /// <summary>
    /// These lists follow the same pattern as LegemiddelinfoCollection. Unlike the Epikrise lists,
    /// they hide neither the indexer nor the enumerator, so items come back as object and need a
    /// cast.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AdmAvHelsepersonellCollection : ArrayList
    {
        public AdmAvHelsepersonell Add(AdmAvHelsepersonell obj) { base.Add(obj); return obj; }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class EgenadministreringCollection : ArrayList
    {
        public Egenadministrering Add(Egenadministrering obj) { base.Add(obj); return obj; }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class UtlevertLegemiddelCollection : ArrayList
    {
        public UtlevertLegemiddel Add(UtlevertLegemiddel obj) { base.Add(obj); return obj; }
    }

    /// <summary>
    /// The parent interfaces are internal, so only code in this assembly can reach a parent through
    /// them, and each one names the property a child is stored in. This one is implemented by
    /// LegemidlerAdministrertVedOverforing.
    /// </summary>
    internal interface ILegemiddelinfoSingleParent
    {
        Legemiddelinfo Legemiddelinfo { get; set; }
    }

    /// <summary>
    /// Legemidler implements this interface. Unlike the Epikrise parent interfaces, its enumerator
    /// can be set, and Legemidler keeps it in a plain field.
    /// </summary>
    internal interface ILegemiddelinfoCollectionParent
    {
        LegemiddelinfoCollection LegemiddelinfoCollection { get; set; }
        IEnumerator LegemiddelinfoEnum { get; set; }
    }

    /// <summary>
    /// Legemiddelinfo implements this, and it is the only class here that holds a single
    /// LegemidlerAdministrertVedOverforing.
    /// </summary>
    internal interface ILegemidlerAdministrertVedOverforingSingleParent
    {
        LegemidlerAdministrertVedOverforing LegemidlerAdministrertVedOverforing { get; set; }
    }

    /// <summary>
    /// Legemidler implements this. The list is typed as ArrayList, so the interface gives no check
    /// on the item type.
    /// </summary>
    internal interface ILegemidlerAdministrertVedOverforingCollectionParent
    {
        ArrayList LegemidlerAdministrertVedOverforingCollection { get; set; }
        IEnumerator LegemidlerAdministrertVedOverforingEnum { get; set; }
    }

    /// <summary>
    /// Legemiddelinfo implements this, and its property is a wrapper over __Forskrivningsinfo.
    /// </summary>
    internal interface IForskrivningsinfoParent
    {
        Forskrivningsinfo Forskrivningsinfo { get; set; }
    }
}
