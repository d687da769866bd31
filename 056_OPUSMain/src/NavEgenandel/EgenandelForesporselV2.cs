// The NAV exemption-card query of NavEgenandelHandler.GetEgenandelXml, its parameters (the
// citizen's national id, the date and the service type: TjenestetypeKode, whose schema namespace names this one's, less
// "/kodeverk").
using System;
using System.Xml.Serialization;

namespace OPUS.Main.NavEgenandel
{
    [Serializable, XmlType(Namespace = Declarations.Egenandel)]
    [XmlRoot(Namespace = Declarations.Egenandel, IsNullable = false)]
    public class EgenandelForesporselV2
    {
        /// <summary>What is asked: the exemption card of a citizen (FrikortParamType).</summary>
        [XmlElement("FrikortParam", typeof(FrikortParamType))]
        public object Item { get; set; }
    }

    [Serializable, XmlType(Namespace = Declarations.Egenandel)]
    public class FrikortParamType
    {
        public string BorgerFnr { get; set; }

        [XmlElement(DataType = "date")]
        public DateTime Dato { get; set; }

        public TjenestetypeKode TjenestetypeKode { get; set; }
    }

    public struct Declarations
    {
        public const string Egenandel = "http://www.kith.no/xmlstds/nav/egenandel/2016-06-10";
    }
}
