// The PO component 1.5 timed event (TidsfestetHendelse: code, description, time, estimated or not, place, note) and its
// parent interfaces; for poKomponentHandlerBaseV15's members in the Legemidler and Cave classes' form. A list of events
// stands in the IPLOS-relevant information (as TargetNextTidsfestetHendelse reads it); each patient-logistics notice
// carries the one event it tells of.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// Parent for a single event. The four patient-logistics notice roots and OrienteringOmDod
    /// below implement it, so handler code can read or set their event without knowing which root
    /// it holds.
    /// </summary>
    public interface ITidsfestetHendelseParent
    {
        TidsfestetHendelse TidsfestetHendelse { get; set; }
    }

    /// <summary>
    /// Parent for many events; InfoIPLOSrelevantInformasjon is the implementer shown here.
    /// </summary>
    public interface ITidsfestetHendelseCollectionParent
    {
        TidsfestetHendelseCollection TidsfestetHendelseCollection { get; set; }
        /// <summary>
        /// Read-only; new events are added through TidsfestetHendelseCollection.
        /// </summary>
        IEnumerator TidsfestetHendelseEnum { get; }
    }

    public partial class InfoIPLOSrelevantInformasjon : ITidsfestetHendelseCollectionParent
    {
        /// <summary>
        /// Each event is written as a repeated TidsfestetHendelse element directly under the
        /// parent, with no wrapper; a null list writes none.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelseCollection __TidsfestetHendelseCollection;
        /// <summary>
        /// Private, so it is not serialized; it keeps the enumerator that CollectionHelper hands
        /// back between reads.
        /// </summary>
        private IEnumerator _tidsfestetHendelseEnum;
        /// <summary>
        /// XmlIgnore keeps the property from writing the field's elements a second time.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelseCollection TidsfestetHendelseCollection { get { return __TidsfestetHendelseCollection; } set { __TidsfestetHendelseCollection = value; } }
        /// <summary>
        /// Passing the field by ref lets CollectionHelper keep the enumerator in
        /// _tidsfestetHendelseEnum.
        /// </summary>
        [XmlIgnore]
        public IEnumerator TidsfestetHendelseEnum => CollectionHelper.GetEnumerator(__TidsfestetHendelseCollection, ref _tidsfestetHendelseEnum);
    }

    public partial class OrienteringOmDod : ITidsfestetHendelseParent
    {
        /// <summary>
        /// Uses the same element name as the list form but holds only one event; null means the
        /// element is left out.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// The wrapper property behind ITidsfestetHendelseParent; it is ignored by the serializer,
        /// so the field alone produces the element.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingOmUtskrevetPasient : ITidsfestetHendelseParent
    {
        /// <summary>
        /// Has the same shape as OrienteringOmDod: one event, omitted when null, written through
        /// the field only.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingUtskrivningsklarPasient : ITidsfestetHendelseParent
    {
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class AvmeldingUtskrivningsklarPasient : ITidsfestetHendelseParent
    {
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingInnlagtPasient : ITidsfestetHendelseParent
    {
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    /// <summary>A timed event: its code, description, time (estimated or not), place and a note.</summary>
    [Serializable]
    public class TidsfestetHendelse
    {
        /// <summary>
        /// The event code uses the CV type; because IsNullable is false, a null code writes no
        /// element.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Hendelsekode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Hendelsekode;
        [XmlElement(ElementName = "BeskrivelseAvHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BeskrivelseAvHendelse;
        /// <summary>
        /// The event time uses the TS type rather than DateTime, so it needs no Specified flag:
        /// null leaves it out.
        /// </summary>
        [XmlElement(Type = typeof(TS), ElementName = "TidspunktForHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __TidspunktForHendelse;
        /// <summary>
        /// A bool, so it is written only when __AnslagSpecified is true. With the flag true,
        /// __Anslag false writes Anslag as false; with the flag false, nothing is written.
        /// </summary>
        [XmlElement(ElementName = "Anslag", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Anslag;
        /// <summary>
        /// Has to stay public and named after __Anslag plus "Specified" for XmlSerializer to pair
        /// the two.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AnslagSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// The place is a wrapper class holding one string, and it is left out when null.
        /// </summary>
        [XmlElement(Type = typeof(StedForHendelse), ElementName = "StedForHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public StedForHendelse __StedForHendelse;
    }

    /// <summary>A list of TidsfestetHendelse.</summary>
    [Serializable]
    public class TidsfestetHendelseCollection : ArrayList
    {
    }

    /// <summary>Where the event took place.</summary>
    [Serializable]
    public class StedForHendelse
    {
        /// <summary>
        /// Free-text name of the place; it is not written when null.
        /// </summary>
        [XmlElement(ElementName = "StedHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StedHendelse;
    }
}
