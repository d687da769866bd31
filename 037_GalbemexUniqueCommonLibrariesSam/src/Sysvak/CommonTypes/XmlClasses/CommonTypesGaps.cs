// Gap: Sysvak common types named by the Sysvak XML classes but absent from the first commit: the parent markers that
// Adresse and Hendelse implement, and the two enums (their values are not in the first commit and no code names one).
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
    }
}
