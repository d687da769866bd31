namespace OPUS.Main.NavEgenandel
{
    using System;
    using System.CodeDom.Compiler;
    using System.Xml.Serialization;

    [GeneratedCode("xsd", "4.8.3928.0"), Serializable, XmlType(Namespace="http://www.kith.no/xmlstds/nav/egenandel/kodeverk/2016-06-10")]
    public enum TjenestetypeKode
    {
        A,
        S,
        B,
        LE,
        PO,
        HS,
        LR,
        PR,
        PS,
        TB,
        RH,
        FT,
        BR
    }
}
