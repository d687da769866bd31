// The PO component 1.5 dispatch information (InformasjonOmForsendelsen, its request Foresporsel and the parent interface
// the base's InformasjonOmForsendelsen members target); for those members in the Legemidler classes' form. The elements
// stand in the po namespace that poKomponentHandlerBaseV15 writes; each message root carries the dispatch information.
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// Defines the XML shape of the dispatch-information block and of the request it may hold, and
    /// attaches the block to the seven message roots declared here. Each root implements
    /// IInformasjonOmForsendelsenParent, so code can read or set the block without knowing which
    /// root it has. Every element is qualified in the Po namespace, which is declared once on
    /// InformasjonOmForsendelsen and reused everywhere else. XmlSerializer reads and writes the
    /// double-underscore fields; the XmlIgnore properties wrap them. Each optional element with a
    /// value type has a companion Specified flag that decides whether the element is written at
    /// all.
    /// </summary>
    public interface IInformasjonOmForsendelsenParent
    {
        InformasjonOmForsendelsen InformasjonOmForsendelsen { get; set; }
    }

    /// <summary>How the message is sent: its status, the reservation against forwarding, whether it answers a request.</summary>
    [Serializable]
    public partial class InformasjonOmForsendelsen
    {
        /// <summary>
        /// This is internal so that the other XmlClasses in the assembly reuse one namespace
        /// string. Changing it moves every element in this file and in the PoKomponent files into a
        /// different namespace, so existing documents would no longer deserialize into these
        /// fields.
        /// </summary>
        internal const string Po = "http://www.kith.no/xmlstds/po/poKomponent/2009-06-30";

        /// <summary>
        /// Because IsNullable is false, a null reference is left out of the output instead of being
        /// written as an xsi:nil element.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "Forsendelsesstatus", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Forsendelsesstatus;
        /// <summary>
        /// A bool always holds a value, so the value alone cannot tell "absent" from "false". The
        /// element is written only when __ForbeholdOmVideresendingSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "ForbeholdOmVideresending", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __ForbeholdOmVideresending;
        /// <summary>
        /// XmlSerializer pairs this flag with the field by its name plus "Specified". When the
        /// element is present on read, the serializer sets the flag to true. Renaming either member
        /// breaks that pairing.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __ForbeholdOmVideresendingSpecified;
        /// <summary>
        /// Same pairing as above: a false here counts as a real answer only when its flag is set;
        /// otherwise no SvarPaaForesporsel element is written.
        /// </summary>
        [XmlElement(ElementName = "SvarPaaForesporsel", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SvarPaaForesporsel;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SvarPaaForesporselSpecified;
        /// <summary>
        /// The request is optional. When this field is null, no Foresporsel element is written.
        /// </summary>
        [XmlElement(Type = typeof(Foresporsel), ElementName = "Foresporsel", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Foresporsel __Foresporsel;
    }

    /// <summary>A request: its kind, purpose, urgency, the journal information asked for, the question and the period.</summary>
    [Serializable]
    public class Foresporsel
    {
        /// <summary>
        /// A short alias for the attributes below. It must stay equal to
        /// InformasjonOmForsendelsen.Po, or the request's children land in another namespace than
        /// their parent.
        /// </summary>
        private const string Po = InformasjonOmForsendelsen.Po;

        [XmlElement(Type = typeof(CV), ElementName = "TypeForesp", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeForesp;
        /// <summary>
        /// The XML element name comes from ElementName, including the non-ASCII å. Renaming the
        /// field leaves the XML unchanged, but editing ElementName does change it.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Formål", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Formål;
        [XmlElement(Type = typeof(CS), ElementName = "Hastegrad", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Hastegrad;
        [XmlElement(Type = typeof(CV), ElementName = "TypeJournalinfo", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeJournalinfo;
        /// <summary>
        /// The string elements are left out when they are null.
        /// </summary>
        [XmlElement(ElementName = "Sporsmal", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Sporsmal;
        [XmlElement(ElementName = "Begrunnelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Begrunnelse;
        /// <summary>
        /// DataType "date" writes only the calendar date, so the time of day in the DateTime is
        /// dropped on write. Nothing is written unless __FraDatoSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "FraDato", Form = XmlSchemaForm.Qualified, DataType = "date", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FraDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FraDatoSpecified;
        /// <summary>
        /// Same date-only form as FraDato, unlike the dateTime elements in the PoKomponent files.
        /// </summary>
        [XmlElement(ElementName = "TilDato", Form = XmlSchemaForm.Qualified, DataType = "date", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TilDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TilDatoSpecified;
        [XmlElement(ElementName = "RefDokIdForesp", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RefDokIdForesp;

        /// <summary>
        /// Only Sporsmal, Begrunnelse and RefDokIdForesp have wrapper properties. The coded values
        /// and the dates are read and written through their double-underscore fields.
        /// </summary>
        [XmlIgnore]
        public string Sporsmal { get { return __Sporsmal; } set { __Sporsmal = value; } }
        [XmlIgnore]
        public string Begrunnelse { get { return __Begrunnelse; } set { __Begrunnelse = value; } }
        [XmlIgnore]
        public string RefDokIdForesp { get { return __RefDokIdForesp; } set { __RefDokIdForesp = value; } }
    }

    public partial class HelseopplysningerVedSoknad : IInformasjonOmForsendelsenParent
    {
        /// <summary>
        /// Namespace is set explicitly, so this child element is qualified in Po whatever namespace
        /// the root itself uses.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        /// <summary>
        /// XmlIgnore keeps the serializer from writing this public property as a second
        /// InformasjonOmForsendelsen element next to the field it wraps.
        /// </summary>
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class Innleggelsesrapport : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class MeldingFravar : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class Konsultasjon : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class OrienteringOmTjenestetilbud : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class OverforingMedisinskeOpplysninger : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class TverrfagligEpikrise : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }
}
