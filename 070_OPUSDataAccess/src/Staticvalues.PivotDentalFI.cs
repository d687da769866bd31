/*
 * Builds a fixed XML text of column settings for a pivot grid on each call and returns it as a
 * string. The single static method appends one line at a time to a local StringBuilder. It writes
 * the PivotGridColumnParam root, then 48 ColumnParam blocks, each keyed by a DataField attribute
 * and holding a caption, an optional data type, optional tooltips and a width. Nothing is read
 * from input, configuration or shared fields, so every call yields the same text and calls need no
 * particular order. The DataField attribute is the only value in a block that names which column
 * the block belongs to; captions and tooltips are display text.
 */
using System;
using System.Linq;
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class Staticvalues
    {
        /// <summary>
        /// Takes no arguments and keeps no state, so the result depends only on the literals below,
        /// and changing a column means editing its Append lines here. The returned string starts
        /// directly with the root element and holds no XML declaration, so any encoding is decided
        /// by whoever writes or parses the text.
        /// </summary>
        public static string PivotDental_FI()
        {
            // The builder is local to this call, so two callers never share or interleave a
            // buffer; it grows as lines are appended, and its capacity has no bearing on the
            // output.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();

            #region COLUMNPARAMS

            // Root element whose Version and ParamType attributes are written as fixed literal
            // values. Every ColumnParam below must sit between this line and the closing tag at
            // the end, or the text is not one well-formed document. Each Append ends in a space
            // and "\n", which only adds whitespace between elements and does not change the text
            // of any element.
            sb.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Every column block keeps the same order: an optional DataType, then CaptionName, an
            // optional HeaderToolTip, an optional ValueToolTip, and Width last. A new column can
            // copy a block, change the DataField value and the text, and must keep its closing
            // ColumnParam tag, since a missing close breaks the nesting for every block after it.
            sb.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            // CaptionName, HeaderToolTip and ValueToolTip are written into the XML as they stand,
            // with no escaping. Any caption or tooltip that gains a '<' or '&' must be written as
            // an entity such as &lt; or &amp;, otherwise the whole text stops being well-formed
            // XML and no column gets its setup.
            sb.Append("    <CaptionName>Address block</CaptionName> \n");
            // The tooltip text sits directly between its tags with no padding, so any space typed
            // inside the tags becomes part of the element's text, unlike the space before each
            // newline, which falls outside the element.
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            // Every block in this method sets Width to the same value, 170; a column that needs
            // another width changes only its own Width line.
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sb.Append("    <CaptionName>Yrityksen nimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää toimenpiteen kirjanneen yrityksen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Count is written as a column block like the data fields. Like most blocks here it
            // has no DataType; only seven blocks name one, two as Date and five as Currency.
            sb.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb.Append("    <CaptionName>Määrä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Näyttää kenttien lukumäärän ja summan data-alueella</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Where a block has a DataType, it always comes before CaptionName; this block and the
            // DRTreatmentDate block are the only ones typed as Date.
            sb.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Toimenpidekirjauksen päivämäärä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // This block has a DataType and a caption but no HeaderToolTip; it is one of two such
            // columns, the other being RecordID near the end.
            sb.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Hinta - lapsi/sopimuspotilas</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRDayName and DRDay are separate columns, each keyed by its own DataField with its
            // own caption and tooltip, one for the weekday by name and one for the day as a
            // number.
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
            // DRHour, like the other date-part columns DRDay, DRWeek, DRMonth, DRQuarter and
            // DRYear, carries no DataType, so only its caption, tooltip and width are set.
            sb.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb.Append("    <CaptionName>Kellonaika</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kellonaika tunneissa</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRInsuranceCode and the next block share the same CaptionName text and differ only
            // in DataField and HeaderToolTip, so their tooltips are the only display text that
            // sets them apart.
            sb.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb.Append("    <CaptionName>Kela koodi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kelan toimenpidekoodi</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sb.Append("    <CaptionName>Kela koodi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Kelan diagnoosikoodi</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The '/' and '-' in this tooltip, and the '%' and ',' in later ones, are plain
            // element text in XML and need no entity.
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
            // The DRPaymentType tooltip lists its values in one comma-separated string; the XML
            // keeps it as a single text node, so the commas are not split into separate items by
            // this text.
            sb.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb.Append("    <CaptionName>Jakauma</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Maksujakauma: Normaali, Potilas 100%, Kela 100%, Korotettu korvaus, Lasten hammashoito</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRPrice is typed as Currency, as are DRChildrenOrSubscriptionPrice above and
            // DRRefPrice below; a new price column gets the same type only if its block includes
            // its own DataType line.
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
            // DRQuarter, like the neighbouring date-part columns, sets no DataType and relies on
            // its caption and tooltip alone.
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
            sb.Append("    <CaptionName>Muokkauspvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröidyn toimenpiteen pvm</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sb.Append("    <CaptionName>Toimenpideryhmä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröity toimenpideryhmä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // ValueToolTip appears only in this block; its value is written as it stands, and like
            // the other optional elements it sits after HeaderToolTip and before Width.
            sb.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb.Append("    <CaptionName>Toimenpidetyyppi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>S=Suoritettu D=Diagnoosi</HeaderToolTip> \n");
            sb.Append("    <ValueToolTip>V2</ValueToolTip> \n");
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
            // EmployeeFullName and EmployeeNo are two columns for the same person, one by name and
            // one by number; each is configured on its own, so a change to one block does not
            // carry over to the other.
            sb.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb.Append("    <CaptionName>Hoitohenkilö koko nimi</CaptionName> \n");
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
            sb.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb.Append("    <CaptionName>Potilas - tämänhetkinen ikä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb.Append("    <CaptionName>Potilaan etu- ja sukunimi</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sb.Append("    <CaptionName>Potilasryhmä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Sairaskertomukseen rekisteröity toimenpideryhmä</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sb.Append("    <CaptionName>Potilas on aktiivinen</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Potilas merkitty aktiiviseksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The four PatientLast risk blocks, for caries, general, parodontitis and technical
            // risk, share one HeaderToolTip text and differ in DataField and caption.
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
            // The extra spaces after this HeaderToolTip's closing tag fall between elements, so
            // the tooltip text itself is unchanged.
            sb.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb.Append("    <CaptionName>Potilaan postinumero</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip>     \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb.Append("    <CaptionName>Potilas - rekisteröintipäivä</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas rekisteröitiin Opukseen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The deceased, moved and quitted dates are each their own column keyed by their own
            // DataField; nothing here loops over a list, so another status date would need another
            // full block.
            sb.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - kuolleeksi rekisteröintipvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin kuolleeksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - siirretyksi rekisteröintipvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin siirtyneeksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb.Append("    <CaptionName>Potilas - lopettaneeksi rekisteröintipvm</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pvm kun potilas merkittiin lopettaneeksi rekisterikortilla</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb.Append("    <CaptionName>Potilaan sukupuoli</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Potilaan sukupuoli</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // RecordID is the shortest block here, with only a caption and a width, no DataType
            // and no tooltip.
            sb.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            sb.Append("    <CaptionName>Potilasnumero</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // UserFullName and Username share the same HeaderToolTip text; only their DataField
            // and CaptionName differ.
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
            // Closes the root opened at the top; any ColumnParam appended after this line would
            // fall outside the root element and make the text ill-formed.
            sb.Append("</PivotGridColumnParam> \n");

            #endregion

            // ToString copies the buffer into a new string, and the method returns it without
            // trimming, so the space and newline after the closing root tag stay at the end of the
            // result.
            return sb.ToString();
        }
    }
}
