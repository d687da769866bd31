/*
 * Builds a fixed XML document that describes the columns of a pivot grid over treatment-record and
 * patient data, such as prices, dates, codes, staff and patient details, with mostly Finnish
 * captions and tooltips. The single static method appends every line literally to a fresh
 * StringBuilder and returns the finished text. Nothing is read from a database, from settings or
 * from shared state, so every call yields the same string. Each column is one ColumnParam element
 * keyed by its DataField attribute, carrying a caption, a width and, for some, a data type and a
 * header tooltip. Callers receive only the string and must parse it themselves.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Text;


namespace OPUS.DataAccess
{
    partial class Staticvalues
    {

        /// <summary>
        /// Returns the whole column setup as one string; the caller decides how to parse it and
        /// which DataField values match its data source. To add a column, append a new ColumnParam
        /// block between the root tags. To remove one, delete its whole block from the opening
        /// ColumnParam line to its closing tag, otherwise the elements no longer nest.
        /// </summary>
        public static string PivotEconomy_FI()
        {
            // A new builder is created on each call, so the method keeps nothing between calls and
            // concurrent calls each work on their own text.
            StringBuilder sb = new StringBuilder();
            // The root element carries Version and ParamType attributes whose values are fixed
            // here; the quotes are escaped as \" in C# so they appear as plain double quotes in
            // the XML. Each appended line ends with a space and a newline. This adds whitespace
            // between elements and, where it falls inside an element, to that element's text.
            sb.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Every ColumnParam has the same shape: the DataField attribute, an optional DataType,
            // a CaptionName, an optional HeaderToolTip and a Width. Text is appended verbatim with
            // no XML escaping. A new caption or tooltip containing an ampersand or a less-than
            // sign must therefore be written as an entity such as &amp; or &lt;, or the result
            // will not parse.
            sb.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            sb.Append("    <CaptionName>Address block</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            // Every column in this string gets the same width of 170; nothing computes it, so
            // changing one column's width only means editing its own Width line.
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sb.Append("    <CaptionName>Yrityksen nimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää toimenpiteen kirjanneen yrityksen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Count has no DataType element, like most columns here. Only the columns that set
            // DataType get Date or Currency; the others fall back to whatever default the consumer
            // applies.
            sb.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb.Append("    <CaptionName>Määrä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää kenttien lukumäärän ja summan data-alueella</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRDate is one of two columns typed as Date, the other being DRTreatmentDate further
            // down. Date and Currency are the only DataType values this method emits.
            sb.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pvm</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Currency is set on the three price columns and also on PatientAgeAtDRDate,
            // PatientHealthGroup and PatientLastParodontitisRisk. A consumer that formats by
            // DataType treats all six the same way.
            sb.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Hinta - lapsi/sopimuspotilas</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sb.Append("    <CaptionName>Viikonpäivä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää viikonpäivän</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            sb.Append("    <CaptionName>Päivä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää päivät numeroina</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb.Append("    <CaptionName>Kellonaika</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kellonaika tunneissa</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb.Append("    <CaptionName>Kela koodi</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRInsuranceCode and DRInsuranceDiagnosisCode carry the same caption text. Their
            // DataField values differ, so they remain two separate columns even though their
            // headers read the same.
            sb.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sb.Append("    <CaptionName>Kela koodi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kelan diagnoosikoodi</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sb.Append("    <CaptionName>Laskutettu</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Laskutettu Kyllä/Ei - haetaan sairaskertomuksen A-sarakkeesta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            sb.Append("    <CaptionName>Kuukausi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää kuukauden numeron</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sb.Append("    <CaptionName>Kuukausi - nimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää kuukauden</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb.Append("    <CaptionName>Jakauma</CaptionName> \n");
            // Commas, percent signs and similar punctuation can appear freely in tooltip text,
            // since only the ampersand and the less-than sign need escaping inside element
            // content; this tooltip lists the payment distribution options on a single line.
            sb.Append("    <HeaderToolTip>Maksujakauma: Normaali, Potilas 100%, Kela 100%, Korotettu korvaus, Lasten hammashoito</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Hinta</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hinta luodulle sairaskertomusriville</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sb.Append("    <CaptionName>Hintakoodi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hintakoodi sairaskertomuksen toimenpiteille</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sb.Append("    <CaptionName>Tulostusteksti</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan esimääritellyistä sairaskertomusteksteistä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sb.Append("    <CaptionName>Tuotekoodi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Tuotekoodi sairaskertomuksen toimenpiteille</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sb.Append("    <CaptionName>Kvartaali</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää kvartaalin</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Ref. Hinta</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kelan taksa joka toimenpideriville</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sb.Append("    <CaptionName>Pinta</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pinnat sairaskertomuksen toimenpiteille</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sb.Append("    <CaptionName>Hammas</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hampaat, joille sairaskertomukseen rekisteröityjä toimenpiteitä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Treatment date</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröidyn toimenpiteen pvm</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sb.Append("    <CaptionName>Toimenpideryhmä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröity toimenpideryhmä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb.Append("    <CaptionName>Toimenpidetyyppi</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sb.Append("    <CaptionName>Viikko</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää viikon numeron</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sb.Append("    <CaptionName>Vuosi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää vuosiluvun</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb.Append("    <CaptionName>Hoitohenkilö</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Toimenpiteen suorittaneen henkilön nimi</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb.Append("    <CaptionName>Hoitohenkilö - nro</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Toimenpiteen suorittaneen henkilön numero</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Potilas - ikä kirjaushetkellä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Potilaan ikä kun toimenpide kirjattiin Opukseen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb.Append("    <CaptionName>Potilaan kaupunki</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // PatientCurrentAge and PatientAgeAtDRDate are separate fields; only
            // PatientAgeAtDRDate sets a DataType, so the consumer's default applies to this one.
            sb.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb.Append("    <CaptionName>Potilas - tämänhetkinen ikä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb.Append("    <CaptionName>Potilaan nimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Potilasryhmä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröity toimenpideryhmä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sb.Append("    <CaptionName>Potilas on aktiivinen</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Potilas merkitty aktiiviseksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sb.Append("    <CaptionName>Potilas - viimeisin rekisteröity kariesriski</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sb.Append("    <CaptionName>Potilas - viimeisin rekisteröity yleisriski</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Potilas - viimeisin rekisteröity parodontiittiriski</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sb.Append("    <CaptionName>Potilas - viimeisin rekisteröity tekninen riski</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb.Append("    <CaptionName>Potilaan postinumero</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb.Append("    <CaptionName>Potilas - rekisteröintipäivä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas rekisteröitiin Opukseen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - kuolleeksi rekisteröintipvm</CaptionName> \n");
            // The tooltip text is split across two Append calls. The element's content is
            // therefore the sentence followed by a space and a newline, then the closing tag on
            // the next line. A consumer that shows the text as it stands will include that
            // trailing whitespace unless it trims it. The same split occurs for
            // PatientRegQuittedDate below.
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin kuolleeksi rekisterikortilla \n");
            sb.Append("</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - siirretyksi rekisteröintipvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin siirtyneeksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - lopettaneeksi rekisteröintipvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin lopettaneeksi rekisterikortilla \n");
            sb.Append("</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb.Append("    <CaptionName>Potilaan sukupuoli</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // RecordID has no HeaderToolTip. The tooltip element can be left out, as it is for
            // several other columns, and the block stays valid because every other element still
            // opens and closes in order.
            sb.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            sb.Append("    <CaptionName>Potilasnumero</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sb.Append("    <CaptionName>Käyttäjän koko nimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomuskirjauksen tehnyt käyttäjä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb.Append("    <CaptionName>Käyttäjänimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomuskirjauksen tehnyt käyttäjä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // CustomerNo is appended last, after Username, and the output keeps exactly the order
            // of the Append calls. Its caption and tooltip repeat the field name as it stands, in
            // the same way that a few other captions, such as those of AddressProtection and
            // DRTreatmentDate, are in English rather than Finnish.
            sb.Append("  <ColumnParam DataField=\"CustomerNo\"> \n");
            sb.Append("    <CaptionName>CustomerNo</CaptionName> \n");
            sb.Append("    <HeaderToolTip>CustomerNo</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // This closing tag must stay the last append. Any new ColumnParam block has to go
            // before it, or that block would sit outside the root element and the text would no
            // longer be a single well-formed document.
            sb.Append("</PivotGridColumnParam> \n");

            // ToString gives back the whole text as one string. No XML declaration is written, so
            // the encoding is settled wherever the string is later saved or parsed, and the
            // non-ASCII letters in the captions stay as ordinary characters until then.
            return sb.ToString();

        }

    }
}
