// The PO component 1.4 pieces that PoV14meldingHandlerBase's members read and that 1.5/1.6 no longer carry: the
// application information's medicine list and medicines brought along, and the consultation's contact episodes
// (common and additional information); for those members in the Legemidler and Cave classes' form. No member says
// which part holds the contact episodes: the consultation root does.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses
{
    public partial class OpplysningerTilSoknad
    {
        /// <summary>
        /// Whether a medicine list is attached. It is written as xs:boolean only when the Specified
        /// flag below is true.
        /// </summary>
        [XmlElement(ElementName = "LegemiddellisteVedlagt", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __LegemiddellisteVedlagt;
        /// <summary>
        /// Set this to true together with the value; otherwise the element is left out even if the
        /// value is true.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __LegemiddellisteVedlagtSpecified;
        /// <summary>
        /// Whether the patient brings medicines along. It follows the same value-plus-flag rule and
        /// is independent of the list flag.
        /// </summary>
        [XmlElement(ElementName = "LegemidlerMedPasienten", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __LegemidlerMedPasienten;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __LegemidlerMedPasientenSpecified;
    }

    /// <summary>
    /// Implemented by Konsultasjon, so code can reach its contact episodes through this interface.
    /// </summary>
    public interface IInfoKontaktepisodeCollectionParent
    {
        InfoKontaktepisodeCollection InfoKontaktepisodeCollection { get; set; }
        IEnumerator InfoKontaktepisodeEnum { get; }
    }

    public partial class Konsultasjon : IInfoKontaktepisodeCollectionParent
    {
        /// <summary>
        /// Each InfoKontaktepisode item becomes one element directly under Konsultasjon. Items must
        /// be of that type, and a null list writes none.
        /// </summary>
        [XmlElement(Type = typeof(InfoKontaktepisode), ElementName = "InfoKontaktepisode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoKontaktepisodeCollection __InfoKontaktepisodeCollection;
        /// <summary>
        /// Private slot handed by ref to CollectionHelper.GetEnumerator whenever
        /// InfoKontaktepisodeEnum is read.
        /// </summary>
        private IEnumerator _infoKontaktepisodeEnum;
        /// <summary>
        /// Get and set read and replace the field. XmlIgnore keeps the list from being written
        /// twice.
        /// </summary>
        [XmlIgnore]
        public InfoKontaktepisodeCollection InfoKontaktepisodeCollection { get { return __InfoKontaktepisodeCollection; } set { __InfoKontaktepisodeCollection = value; } }
        [XmlIgnore]
        public IEnumerator InfoKontaktepisodeEnum => CollectionHelper.GetEnumerator(__InfoKontaktepisodeCollection, ref _infoKontaktepisodeEnum);
    }

    /// <summary>A contact episode: its common and additional information.</summary>
    [Serializable]
    public class InfoKontaktepisode
    {
        /// <summary>
        /// Common and additional information are separate children, and each is omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(FellesinfoKontaktepisode), ElementName = "FellesinfoKontaktepisode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public FellesinfoKontaktepisode __FellesinfoKontaktepisode;
        [XmlElement(Type = typeof(TilleggsinfoKontaktepisode), ElementName = "TilleggsinfoKontaktepisode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TilleggsinfoKontaktepisode __TilleggsinfoKontaktepisode;
    }

    /// <summary>A list of InfoKontaktepisode.</summary>
    [Serializable]
    public class InfoKontaktepisodeCollection : ArrayList
    {
    }

    /// <summary>The common information: kind of contact, form of consultation, start, end, a note.</summary>
    [Serializable]
    public class FellesinfoKontaktepisode
    {
        /// <summary>
        /// Kind of contact and form of consultation are separate elements, each with content taken
        /// from CV.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Kontakttype", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Kontakttype;
        [XmlElement(Type = typeof(CV), ElementName = "Konsultasjonsform", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Konsultasjonsform;
        /// <summary>
        /// Start and end are separate elements with content from TS, and each can be sent alone.
        /// Nothing here checks that the end follows the start.
        /// </summary>
        [XmlElement(Type = typeof(TS), ElementName = "KontaktStartet", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __KontaktStartet;
        [XmlElement(Type = typeof(TS), ElementName = "KontaktAvsluttet", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __KontaktAvsluttet;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>Where the contact took place.</summary>
    [Serializable]
    public class TilleggsinfoKontaktepisode
    {
        /// <summary>
        /// The coded place and the free-text place below are independent elements, so either or
        /// both may be sent.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "StedForKontaktepisode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __StedForKontaktepisode;
        [XmlElement(ElementName = "StedForKontakt", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StedForKontakt;
    }
}
