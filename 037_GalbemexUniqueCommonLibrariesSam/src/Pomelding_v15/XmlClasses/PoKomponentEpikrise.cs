// The PO component 1.5 parts of the cross-disciplinary discharge summary (stays, follow-up appointments with the
// appointment or its tentative time and whom it was told to) and of the consultation (its content), with the parent
// interface that poKomponentHandlerBaseV15's members target; for those members in the Legemidler and Cave classes' form,
// on the two roots as the members read them (a list keeps its reading position).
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
    /// Lets handler code reach the list of stays on any root that implements it, without knowing
    /// the concrete class; TverrfagligEpikrise is the only implementer shown here.
    /// </summary>
    public interface IOpplysningOppholdCollectionParent
    {
        OpplysningOppholdCollection OpplysningOppholdCollection { get; set; }
        /// <summary>
        /// Read-only, so callers can step through the stays but have to add them through
        /// OpplysningOppholdCollection.
        /// </summary>
        IEnumerator OpplysningOppholdEnum { get; }
    }

    public partial class TverrfagligEpikrise : IOpplysningOppholdCollectionParent
    {
        /// <summary>
        /// With XmlElement on a list field, XmlSerializer writes each item as its own
        /// OpplysningOpphold element directly under the parent, with no wrapping list element, and
        /// Type tells it to create OpplysningOpphold items when reading; a null list writes
        /// nothing.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningOpphold), ElementName = "OpplysningOpphold", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningOppholdCollection __OpplysningOppholdCollection;
        /// <summary>
        /// Private, so XmlSerializer skips it; it keeps the enumerator between reads of
        /// OpplysningOppholdEnum.
        /// </summary>
        private IEnumerator _opplysningOppholdEnum;
        /// <summary>
        /// XmlIgnore stops the property from writing the same elements a second time next to the
        /// field it wraps.
        /// </summary>
        [XmlIgnore]
        public OpplysningOppholdCollection OpplysningOppholdCollection { get { return __OpplysningOppholdCollection; } set { __OpplysningOppholdCollection = value; } }
        /// <summary>
        /// Not serialized; passing the field by ref lets CollectionHelper store the enumerator it
        /// returns in _opplysningOppholdEnum.
        /// </summary>
        [XmlIgnore]
        public IEnumerator OpplysningOppholdEnum => CollectionHelper.GetEnumerator(__OpplysningOppholdCollection, ref _opplysningOppholdEnum);
        /// <summary>
        /// An untyped ArrayList whose declared item type is InfoKontrolltime; XmlSerializer rejects
        /// items of any undeclared type when writing, and repeats the items as InfoKontrolltime
        /// elements with no wrapper. There is no typed property or parent interface for this list,
        /// so code reaches it through this field or InfoKontrolltimeEnum.
        /// </summary>
        [XmlElement(Type = typeof(InfoKontrolltime), ElementName = "InfoKontrolltime", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoKontrolltimeCollection;
        /// <summary>
        /// Does the same job as _opplysningOppholdEnum, but for the list of follow-up appointments.
        /// </summary>
        private IEnumerator _infoKontrolltimeEnum;
        [XmlIgnore]
        public IEnumerator InfoKontrolltimeEnum => CollectionHelper.GetEnumerator(__InfoKontrolltimeCollection, ref _infoKontrolltimeEnum);
    }

    public partial class Konsultasjon
    {
        /// <summary>
        /// Holds a single consultation content; if left null, the element is not written.
        /// </summary>
        [XmlElement(Type = typeof(InnholdKonsultasjon), ElementName = "InnholdKonsultasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InnholdKonsultasjon __InnholdKonsultasjon;
    }

    /// <summary>Information on a stay.</summary>
    [Serializable]
    public class OpplysningOpphold
    {
    }

    /// <summary>A list of OpplysningOpphold.</summary>
    [Serializable]
    public class OpplysningOppholdCollection : ArrayList
    {
    }

    /// <summary>A follow-up appointment: booked, its time, or its tentative time.</summary>
    [Serializable]
    public class InfoKontrolltime
    {
        /// <summary>
        /// The three fields are independent and optional; nothing in this class stops more than one
        /// from being set, and each null field is left out of the XML.
        /// </summary>
        [XmlElement(Type = typeof(KontrolltimeBestill), ElementName = "KontrolltimeBestill", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public KontrolltimeBestill __KontrolltimeBestill;
        [XmlElement(Type = typeof(InformasjonOmTime), ElementName = "InformasjonOmTime", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmTime __InformasjonOmTime;
        [XmlElement(Type = typeof(InformasjonOmTentativTime), ElementName = "InformasjonOmTentativTime", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmTentativTime __InformasjonOmTentativTime;
    }

    /// <summary>That a follow-up appointment is to be booked.</summary>
    [Serializable]
    public class KontrolltimeBestill
    {
    }

    /// <summary>The appointment: booked or not, time, duration, place, whom it was told to.</summary>
    [Serializable]
    public class InformasjonOmTime
    {
        /// <summary>
        /// A bool can never be null, so XmlSerializer writes this element only when
        /// __BestiltKontrolltimeSpecified is true, and sets that flag when it reads the element.
        /// </summary>
        [XmlElement(ElementName = "BestiltKontrolltime", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BestiltKontrolltime;
        /// <summary>
        /// Has to stay public and named after its member plus "Specified", or XmlSerializer no
        /// longer pairs it with __BestiltKontrolltime and writes the value every time, false
        /// included.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BestiltKontrolltimeSpecified;
        /// <summary>
        /// Written as xs:dateTime. DateTime is a value type, so __TidspunktTimeSpecified decides
        /// whether the element is written, not a null check.
        /// </summary>
        [XmlElement(ElementName = "TidspunktTime", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TidspunktTime;
        /// <summary>
        /// If the flag stays false, the time is dropped even when it is set: __TidspunktTime
        /// assigned with the flag false produces no TidspunktTime element.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TidspunktTimeSpecified;
        /// <summary>
        /// Duration is free text; this class does not check its format.
        /// </summary>
        [XmlElement(ElementName = "Varighet", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Varighet;
        [XmlElement(ElementName = "StedTime", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StedTime;
        /// <summary>
        /// Uses the same InformertOm type as the tentative appointment, so both record who was told
        /// in the same way.
        /// </summary>
        [XmlElement(Type = typeof(InformertOm), ElementName = "InformertOm", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformertOm __InformertOm;
    }

    /// <summary>A tentative appointment: time, place, note, whom it was told to.</summary>
    [Serializable]
    public class InformasjonOmTentativTime
    {
        /// <summary>
        /// The tentative time is a string, unlike the booked appointment's dateTime, so it is
        /// written exactly as given and never parsed as a date.
        /// </summary>
        [XmlElement(ElementName = "TentativtTidspunktTime", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TentativtTidspunktTime;
        [XmlElement(ElementName = "StedTime", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StedTime;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        [XmlElement(Type = typeof(InformertOm), ElementName = "InformertOm", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformertOm __InformertOm;
    }

    /// <summary>Whether the patient and the next of kin were told.</summary>
    [Serializable]
    public class InformertOm
    {
        /// <summary>
        /// Both flags below follow the Specified pattern: set __PasientInformert to true but leave
        /// __PasientInformertSpecified false, and no PasientInformert element is written.
        /// </summary>
        [XmlElement(ElementName = "PasientInformert", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PasientInformert;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PasientInformertSpecified;
        /// <summary>
        /// Stays independent of PasientInformert; either answer can be present without the other.
        /// </summary>
        [XmlElement(ElementName = "ParorendeInformert", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __ParorendeInformert;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __ParorendeInformertSpecified;
    }

    /// <summary>The consultation's content: its type and a note.</summary>
    [Serializable]
    public class InnholdKonsultasjon
    {
        /// <summary>
        /// The consultation type uses the CS type, where TypeInnholdIMelding uses CV; a null value
        /// writes no element.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "TypeInnholdKonsultasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeInnholdKonsultasjon;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }
}
