// The PO component 1.4 associated units, the type of content in the message, and the persons an assisted communication or
// a reservation names (person needing an interpreter, preferred interpreter, who made and who withdrew a reservation),
// with the parent interfaces that PoV14meldingHandlerBase's members target; for those members in the Legemidler and Cave
// classes' form. The medical-information root holds the content type (as poKomponentHandlerBaseV15.GetTypeInnholdIMelding
// reads it there); no member says which part holds the units: the part whose name fits does (a contact person's units).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses
{
    public interface ITypeInnholdIMeldingParent
    {
        TypeInnholdIMelding TypeInnholdIMelding { get; set; }
    }

    public interface ITilknyttetEnhetCollectionParent
    {
        TilknyttetEnhetCollection TilknyttetEnhetCollection { get; set; }
        IEnumerator TilknyttetEnhetEnum { get; }
    }

    public partial class KontaktpersonHelsepersonell : ITilknyttetEnhetCollectionParent
    {
        [XmlElement(Type = typeof(TilknyttetEnhet), ElementName = "TilknyttetEnhet", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TilknyttetEnhetCollection __TilknyttetEnhetCollection;
        private IEnumerator _tilknyttetEnhetEnum;
        [XmlIgnore]
        public TilknyttetEnhetCollection TilknyttetEnhetCollection { get { return __TilknyttetEnhetCollection; } set { __TilknyttetEnhetCollection = value; } }
        [XmlIgnore]
        public IEnumerator TilknyttetEnhetEnum => CollectionHelper.GetEnumerator(__TilknyttetEnhetCollection, ref _tilknyttetEnhetEnum);
    }

    public partial class OverforingMedisinskeOpplysninger : ITypeInnholdIMeldingParent
    {
        [XmlElement(Type = typeof(TypeInnholdIMelding), ElementName = "TypeInnholdIMelding", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TypeInnholdIMelding __TypeInnholdIMelding;
        [XmlIgnore]
        public TypeInnholdIMelding TypeInnholdIMelding { get { return __TypeInnholdIMelding; } set { __TypeInnholdIMelding = value; } }
    }

    public partial class AssistertKommunikasjon
    {
        [XmlElement(Type = typeof(PersonTolkebehov), ElementName = "PersonTolkebehov", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PersonTolkebehov __PersonTolkebehov;
        [XmlElement(Type = typeof(PreferertTolk), ElementName = "PreferertTolk", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PreferertTolk __PreferertTolk;
    }

    public partial class ReservasjonOnske
    {
        [XmlElement(Type = typeof(FramsattAv), ElementName = "FramsattAv", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public FramsattAv __FramsattAv;
        [XmlElement(Type = typeof(TrukketTilbakeAv), ElementName = "TrukketTilbakeAv", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TrukketTilbakeAv __TrukketTilbakeAv;
    }

    /// <summary>A unit the contact person belongs to, with a note.</summary>
    [Serializable]
    public partial class TilknyttetEnhet
    {
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of TilknyttetEnhet.</summary>
    [Serializable]
    public partial class TilknyttetEnhetCollection : ArrayList
    {
    }

    /// <summary>The type of the message's content, with a note.</summary>
    [Serializable]
    public partial class TypeInnholdIMelding
    {
        [XmlElement(Type = typeof(CV), ElementName = "TypeInnhold", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeInnhold;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        [XmlIgnore]
        public CV TypeInnhold { get { return __TypeInnhold; } set { __TypeInnhold = value; } }
    }

    /// <summary>The person who needs an interpreter.</summary>
    [Serializable]
    public partial class PersonTolkebehov
    {
    }

    /// <summary>The preferred interpreter.</summary>
    [Serializable]
    public partial class PreferertTolk
    {
    }

    /// <summary>Who made the reservation.</summary>
    [Serializable]
    public partial class FramsattAv
    {
    }

    /// <summary>Who withdrew the reservation.</summary>
    [Serializable]
    public partial class TrukketTilbakeAv
    {
    }
}
