// The invoice line (gjaldlidafaersla) of the Icelandic TLK invoice TLK_reikningur and its prevention-check statistics
// (forvarnarskodun), schema classes that TLK_reikningurGjaldlidafaerslur.cs names and that stand in no other file:
// for SjukraFacade.SjukraSubmitClaimRequest, with only the elements it sets (in the order of the same line in
// BusinessLogic/Entities/Sjukra/gjaldlidafaersla.cs).
namespace OPUS.DataAccess.Dental
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class TLK_reikningurGjaldlidafaerslurGjaldlidafaersla
    {
        public string numer_gjaldlidafaerslu { get; set; }

        public System.DateTime dags_verks { get; set; }

        public string gjaldlidur { get; set; }

        public string fjoldi { get; set; }

        public string svaedi { get; set; }

        public string flotur { get; set; }

        public string stada_sjuklings_kodi { get; set; }

        public string endurgreidsluhlutfall_si { get; set; }

        public string gjaldskrarverd_si { get; set; }

        public string endurgreidsla_si { get; set; }

        public string verd_laeknis { get; set; }

        public TLK_reikningurGjaldlidafaerslurGjaldlidafaerslaForvarnarskodun forvarnarskodun { get; set; }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class TLK_reikningurGjaldlidafaerslurGjaldlidafaerslaForvarnarskodun
    {
        public string forv_d10 { get; set; }

        public string forv_d11 { get; set; }

        public string forv_d30 { get; set; }

        public string forv_d31 { get; set; }

        public string forv_ft0 { get; set; }

        public string forv_ft1 { get; set; }

        public string forv_g { get; set; }

        public string forv_st { get; set; }
    }
}
