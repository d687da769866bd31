// Sysvak common types named by the Sysvak XML classes: the parent markers that Adresse and Hendelse implement,
// and the two enums (no file gives HendelseAksjon's values and no code names one); the responses'
// validation-result parent.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    public interface IBostedsomradeParent
    {
    }

    public interface IGateadresseParent
    {
    }

    public interface IVaksinasjonSingleParent
    {
    }

    public interface IManglendeVaksineringSingleParent
    {
    }

    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://www.kith.no/xmlstds/sysvak")]
    public enum HendelseAksjon
    {
    }

    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://www.kith.no/xmlstds/sysvak")]
    public enum ValideringsmeldingType
    {
        // The three kinds of validation message Behandlingsresultat flags (HarValideringsFeil, HarValideringsAdvarsel,
        // HarValideringsInformasjon); no file gives their values, so they take the next free ones (0, 1, 2).
        Feil,
        Advarsel,
        Informasjon
    }

    /// <summary>A Sysvak response root that carries the registry's validation result.</summary>
    public interface IBehandlingsresultatParent
    {
        Behandlingsresultat Behandlingsresultat { get; }
    }
}
