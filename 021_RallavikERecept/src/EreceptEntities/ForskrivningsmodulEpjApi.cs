using System;
using System.Xml.Serialization;

namespace Rallavik.ERecept.EreceptEntities
{
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30")]
    public enum DosettType
    {

        /// <remarks/>
        NormalDosett,

        /// <remarks/>
        MiniDosett,

        /// <remarks/>
        StorMiniDosett,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30")]
    public enum ListeType
    {

        /// <remarks/>
        IkkeSignert,

        /// <remarks/>
        NesteKontroll,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30")]
    public enum Sortering
    {

        /// <remarks/>
        InrDato,

        /// <remarks/>
        InrKontrolldato,

        /// <remarks/>
        PasientNavn,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30", IncludeInSchema = false)]
    public enum ItemChoiceType
    {

        /// <remarks/>
        Alder,

        /// <remarks/>
        Dato,

        /// <remarks/>
        IkkeOppgitt,

        /// <remarks/>
        Ukjent,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30", IncludeInSchema = false)]
    public enum ItemChoiceType1
    {

        /// <remarks/>
        LegemiddelMerkevareB64,

        /// <remarks/>
        LegemiddelblandingB64,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30", IncludeInSchema = false)]
    public enum ItemsChoiceType1
    {

        /// <remarks/>
        Avdeling,

        /// <remarks/>
        Delsone,

        /// <remarks/>
        Distrikt,

        /// <remarks/>
        Enhet,

        /// <remarks/>
        Post,

        /// <remarks/>
        Sone,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30", IncludeInSchema = false)]
    public enum ItemsChoiceType
    {

        /// <remarks/>
        VibDato,

        /// <remarks/>
        VibStart,

        /// <remarks/>
        VibStop,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [XmlType(Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30", IncludeInSchema = false)]
    public enum ItemsChoiceType2
    {

        /// <remarks/>
        KJEndringer,

        /// <remarks/>
        KreverOppmerksomhet,

        /// <remarks/>
        LokaleEndringer,

        /// <remarks/>
        SistEndretAv,

        /// <remarks/>
        SisteOppdatering,

        /// <remarks/>
        UkjentPasientXxxId,
    }
}

namespace Rallavik.ERecept.Interfaces
{
    public interface IForskrivningsModul
    {
        string LesAntallMeldingerForSignering(string xml);

        string LesCave(string xml);

        string LesSisteVibCaveOppdatering(string xml);

        string LesTakst(string xml);

        string LesVarerIBruk(string xml);

        string LesVarslinger(string xml);

        string Lukk(string xml);

        string SkrivBrukerInfo(string xml);

        string SkrivCave(string xml);

        string SkrivKorrespondanseInfo(string xml);

        string SlaSammenPasienter(string xml);

        string StartInbox(string xml);

        string StartPasient(string xml);

        bool IsFMApiAvailable();
    }
}
