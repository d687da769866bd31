/*
 * Builds two fixed XML documents that describe pivot-grid columns: one for patient register fields
 * and one for journal, economy, employee and patient fields. Each call returns a new string.
 * Neither method takes input or touches shared state, so they can be called in any order and any
 * number of times with identical results. Each document has a PivotGridColumnParam root holding
 * one ColumnParam per field. The field is named by the DataField attribute, and the entry carries
 * a Swedish caption, a header tooltip, a width, and sometimes a data type or a value tooltip. The
 * text is joined by plain appends, so the result is well-formed XML only while every appended
 * fragment stays balanced and escaped.
 */
namespace OPUS.DataAccess
{
    using Microsoft.SqlServer.Management.Common;
    using Microsoft.SqlServer.Management.Smo;
    using System;
    using System.Data.Common;
    using System.Data.SqlClient;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Transactions;
    using System.Windows.Forms;
    using System.Xml.Schema;

    internal partial class Staticvalues
    {
        /// <summary>
        /// Returns the column description for patient register data as 34 ColumnParam entries in
        /// mostly alphabetical DataField order. A new StringBuilder is created on every call and
        /// nothing is cached, so each call repeats the whole build and hands back a string that no
        /// other caller holds.
        /// </summary>
        public static string PivotPatient_SE()
        {
            // The builder starts at its default capacity and grows as the appends add text.
            // Capacity only affects how often the buffer is reallocated, never the returned text.
            StringBuilder sbTemp = new StringBuilder();
            // The root carries the fixed attribute pair Version 1.0 and ParamType 1, the same pair
            // PivotEconomy_SE writes. Every fragment ends with a space and a newline. These fall
            // between tags, so they never become part of a caption or tooltip value.
            sbTemp.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each entry follows one five-line pattern: an opening ColumnParam with its DataField,
            // then CaptionName, HeaderToolTip and Width, then the closing tag before the next
            // entry opens. Adding a column means appending all five lines together. Leaving out
            // the closing line would nest the following entry inside this one and change the
            // document's structure.
            sbTemp.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            // Caption text is appended as raw XML, with no escaping step. A caption containing an
            // ampersand or a less-than sign would therefore have to be written as an XML entity to
            // keep the string parseable.
            sbTemp.Append("    <CaptionName>Adressblock</CaptionName> \n");
            // The tooltip reads "taken from the registration card". The same text repeats on most
            // register fields in both methods, so a change of wording has to be made on each
            // occurrence.
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            // Every entry in both methods uses a Width of 170. Because no shared constant is used,
            // changing the common width means editing each Width line.
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
            sbTemp.Append("    <CaptionName>Kontonummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Address1\"> \n");
            sbTemp.Append("    <CaptionName>Adress 1</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Address2\"> \n");
            sbTemp.Append("    <CaptionName>Adress 2</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
            // DataType is optional and, where present, precedes CaptionName. In this method only
            // BirthDate carries one, with the value Date. Every other field here leaves the
            // element out and relies on whatever default the reader of the document applies.
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Födelsedatum</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"City\"> \n");
            sbTemp.Append("    <CaptionName>Ort</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // Count is the one patient field whose tooltip does not point at a data source. The
            // tooltip says it shows the number and sum of fields in the data area, and the same
            // caption and tooltip appear in PivotEconomy_SE.
            sbTemp.Append("  <ColumnParam DataField=\"Count\"> \n");
            sbTemp.Append("    <CaptionName>Antal</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Country\"> \n");
            sbTemp.Append("    <CaptionName>Land</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
            sbTemp.Append("    <CaptionName>Nuvarande ålder</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"CustomerNo\"> \n");
            sbTemp.Append("    <CaptionName>Patientnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
            // DisplayedPersonalNo and PersonalNo are distinct DataField keys with distinct
            // captions, the first marked as ten digits. They stay separate entries even though
            // both describe a personal number.
            sbTemp.Append("    <CaptionName>Personnummer, 10 siffror</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Email\"> \n");
            sbTemp.Append("    <CaptionName>E-post</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"EUCertificateNo\"> \n");
            sbTemp.Append("    <CaptionName>EU-certifikatnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // ExaminationDate has its own tooltip, "the patient's latest examination", and unlike
            // BirthDate it carries no DataType element.
            sbTemp.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
            sbTemp.Append("    <CaptionName>Datum, senaste undersökning</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Patientens senaste undersökning</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Fax\"> \n");
            sbTemp.Append("    <CaptionName>Fax</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"FirstName\"> \n");
            sbTemp.Append("    <CaptionName>Förnamn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
            sbTemp.Append("    <CaptionName>Patientgrupp</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Home\"> \n");
            sbTemp.Append("    <CaptionName>Tel.nr, hem</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // LastCariesRisk and the four risk entries that follow it take their tooltip from the
            // dental-health part of the journal rather than the registration card. All five
            // reappear in PivotEconomy_SE with a Patient prefix and the same captions, also
            // prefixed.
            sbTemp.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
            sbTemp.Append("    <CaptionName>Senast reg kariesrisk enl.KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
            sbTemp.Append("    <CaptionName>Senast reg allmänn risk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"LastName\"> \n");
            sbTemp.Append("    <CaptionName>Efternamn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The indentation here differs from the neighbouring entries. Whitespace before a tag
            // lies outside any element text, so it does not change the parsed structure or any
            // value.
            sbTemp.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
            sbTemp.Append("    <CaptionName>Senast reg parodotitrisk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"LastSubscriptionRisk\"> \n");
            sbTemp.Append("    <CaptionName>Senaste reg abonnemangsrisk</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
            sbTemp.Append("    <CaptionName>Senast reg teknisk risk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Mobile\"> \n");
            sbTemp.Append("    <CaptionName>Mobilnr</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // This is the only register tooltip in this method that adds a note, saying the
            // municipality code is based on the postal code.
            sbTemp.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
            sbTemp.Append("    <CaptionName>Kommunkod</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet. Baseras på postnummer</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Notes\"> \n");
            sbTemp.Append("    <CaptionName>Anteckningar</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // PassportNo and EUCertificateNo sit beside the personal-number fields as further
            // identity fields, all with the register-card tooltip and no DataType.
            sbTemp.Append("  <ColumnParam DataField=\"PassportNo\"> \n");
            sbTemp.Append("    <CaptionName>Passnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("<ColumnParam DataField=\"PersonalNo\"> \n");
            sbTemp.Append("  <CaptionName>Personnummer</CaptionName> \n");
            sbTemp.Append("  <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("  <Width>170</Width> \n");
            sbTemp.Append("</ColumnParam> \n");
            // The remaining entries, from PostalCode to Work, keep the standard pattern with the
            // register-card tooltip and a width of 170, and they continue the alphabetical order.
            sbTemp.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
            sbTemp.Append("    <CaptionName>Postnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Profession\"> \n");
            sbTemp.Append("    <CaptionName>Arbetsplats</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Sex\"> \n");
            sbTemp.Append("    <CaptionName>Kön</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Title\"> \n");
            sbTemp.Append("    <CaptionName>Titel</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Work\"> \n");
            sbTemp.Append("    <CaptionName>Tel.nr, arbete</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // Closing the root last keeps the document single-rooted. Any entry appended after
            // this line would fall outside the root, and a parser would reject the string.
            sbTemp.Append("</PivotGridColumnParam> \n");
            // ToString produces the finished text. The builder is local to the call and is not
            // kept afterwards, so the next call starts from an empty builder again.
            return sbTemp.ToString();
        }

        /// <summary>
        /// Returns the column description for journal and economy data as 50 ColumnParam entries.
        /// They cover journal registration fields, date parts, prices, insurance codes, treating
        /// employees, users and patient attributes. It is built the same way as PivotPatient_SE but
        /// shares no code or state with it, so either method can change without affecting the
        /// other.
        /// </summary>
        public static string PivotEconomy_SE()
        {
            StringBuilder sbTemp = new StringBuilder();
            sbTemp.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            sbTemp.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            sbTemp.Append("    <CaptionName>Adressblock</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // BusinessName appears only in this method, with the short tooltip "shows company".
            // AddressProtection above repeats the patient entry unchanged.
            sbTemp.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sbTemp.Append("    <CaptionName>Företagsnamn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar företag</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Count\"> \n");
            sbTemp.Append("    <CaptionName>Antal</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // DRDate is typed Date, and its tooltip describes the date of the journal
            // registration. The date-part entries further down (weekday, day, hour, month,
            // quarter, week, year) carry no DataType and are described as plain values.
            sbTemp.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Datum</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum för journalregistrering</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // This is one of only two entries with a ValueToolTip as well as a HeaderToolTip, the
            // other being DRWeek. Here both texts are the same: the price a child or subscription
            // patient would have paid as an ordinary patient. The entry is typed Currency.
            sbTemp.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            sbTemp.Append("    <DataType>Currency</DataType> \n");
            sbTemp.Append("    <CaptionName>Pris - barn/abonnemangspatient</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</HeaderToolTip> \n");
            sbTemp.Append("    <ValueToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</ValueToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // Entry order is simply append order. DRDayName is appended before DRDay, and
            // CustomerNo comes last in this method, so the list is only roughly alphabetical and
            // any reordering is a change in output.
            sbTemp.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sbTemp.Append("    <CaptionName>Veckodag</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar veckodag</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            sbTemp.Append("    <CaptionName>Dagar</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Dag visat i siffror</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The hour field's tooltip states the time of day in whole hours, so the values shown
            // under it are hours rather than full timestamps.
            sbTemp.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sbTemp.Append("    <CaptionName>Klockslag</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Klockslag i hela timmar</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The caption uses the short form FK, and the tooltip spells out the full agency name
            // for the action code. The diagnosis-code entry that follows uses the same pairing.
            sbTemp.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sbTemp.Append("    <CaptionName>FK åtgärdskod</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Försäkringskassans åtgärdskod</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sbTemp.Append("    <CaptionName>FK diagnoskod</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Försäkringskassans diagnoskod</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The tooltip says invoiced is shown as yes or no and is taken from the S column of
            // the journal. No DataType is given, so the value is described to the grid like any
            // plain field.
            sbTemp.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sbTemp.Append("    <CaptionName>Fakturerat</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Fakturerat ja/nej - hämtas från S-kolumnen i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            sbTemp.Append("    <CaptionName>Månad, nr</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sbTemp.Append("    <CaptionName>Månad, namn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar månad</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The tooltip lists five payment distributions: normal, patient 100%, FK 100%, raised
            // compensation and child dental care. It is display text only; nothing here limits
            // which values the field may hold.
            sbTemp.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sbTemp.Append("    <CaptionName>Fördelning</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Fördelning vid betalning: Normal, Patient 100%, FK 100%, Förhöjd ersättning, Barntandvård</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // DRPrice is typed Currency, and its tooltip recommends placing it in the data area.
            // That is advice to the user shown on hover, not something this document enforces.
            sbTemp.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            sbTemp.Append("    <DataType>Currency</DataType> \n");
            sbTemp.Append("    <CaptionName>Pris</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar pris, rekommenderad placering i Dataarea</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The price-code and product-code entries below carry tooltips that describe them as
            // the system's own code lists. The printout-text entry between them refers to stored
            // journal texts.
            sbTemp.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sbTemp.Append("    <CaptionName>Priskod</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Priskoder i Opus</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sbTemp.Append("    <CaptionName>Utskriftstext</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från förhandslagrade journaltexter</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sbTemp.Append("    <CaptionName>Produktkod</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Produktkoder i Opus</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sbTemp.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar kvartal</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // DRRefPrice is typed Currency and its tooltip names it the insurance agency's
            // reference price. With DRPrice and DRChildrenOrSubscriptionPrice it makes up the
            // price fields typed this way.
            sbTemp.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sbTemp.Append("    <DataType>Currency</DataType> \n");
            sbTemp.Append("    <CaptionName>FK referenspris</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Försäkringskassans referenspris</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // Surface and tooth describe where a registered measure was applied. Both use plain
            // tooltips and no DataType.
            sbTemp.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sbTemp.Append("    <CaptionName>Tandyta</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Reg. tandytor för åtgärder</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sbTemp.Append("    <CaptionName>Tand</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Reg. tänder för åtgärder</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // DRTreatmentDate is a second Date-typed journal field next to DRDate. Its tooltip
            // describes the date the treatment was registered.
            sbTemp.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Behandlingsdatum</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum då behandling registrerades</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sbTemp.Append("    <CaptionName>Behandlingsgrupp</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar behandlingsgrupp</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The tooltip documents the two codes this field shows: U for performed and D for
            // diagnosis.
            sbTemp.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sbTemp.Append("    <CaptionName>Åtgärdstyp</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>U=Utfört D=Diagnos</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // DRWeek's ValueToolTip shortens its header tooltip to "week number". This makes it
            // the second entry, after DRChildrenOrSubscriptionPrice, to set both tooltips.
            sbTemp.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sbTemp.Append("    <CaptionName>Vecka</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar veckonummer</HeaderToolTip> \n");
            sbTemp.Append("    <ValueToolTip>Veckonummer</ValueToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sbTemp.Append("    <CaptionName>År</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar årtal</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The two employee entries give the treating clinician's full name and ID number. The
            // number's tooltip says it is taken from the employee's registration card.
            sbTemp.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sbTemp.Append("    <CaptionName>Behandlare - namn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Behandlares för- och efternamn</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sbTemp.Append("    <CaptionName>Behandlarnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Behandlares ID-nr. Hämtas från behandlares reg.kort</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // PatientAgeAtDRDate is the age when the journal entry was created, while
            // PatientCurrentAge below is the age taken from the register card. The two can differ
            // for the same patient.
            sbTemp.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sbTemp.Append("    <CaptionName>Patient - ålder vid journalföring</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Patients ålder då journalregistrering skapades</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sbTemp.Append("    <CaptionName>Patient - ort</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sbTemp.Append("    <CaptionName>Patient - nuvarande ålder</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sbTemp.Append("    <CaptionName>Patient - namn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Patients för- och efternamn</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sbTemp.Append("    <CaptionName>Patient - patientgrupp</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sbTemp.Append("    <CaptionName>Patient - aktiv</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // These patient risk entries mirror the five risk fields of PivotPatient_SE, with a
            // Patient prefix on both DataField and caption and the same dental-health tooltip.
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sbTemp.Append("    <CaptionName>Patient - senast reg kariesrisk enl.KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sbTemp.Append("    <CaptionName>Patient - senast reg allmänn risk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sbTemp.Append("    <DataType>Currency</DataType> \n");
            sbTemp.Append("    <CaptionName>Patient - senast reg parodotitrisk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastSubscriptionRisk\"> \n");
            sbTemp.Append("    <CaptionName>Patient - sista reg. abonnemangsrisk</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sbTemp.Append("    <CaptionName>Patient - senast reg teknisk risk enl. KPTA</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // PatientLastRisk has no counterpart in PivotPatient_SE. It reuses the dental-health
            // tooltip with the shorter caption "Patient - risk".
            sbTemp.Append("  <ColumnParam DataField=\"PatientLastRisk\"> \n");
            sbTemp.Append("    <CaptionName>Patient - risk</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sbTemp.Append("    <CaptionName>Patient - postnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // Four patient date entries follow, all typed Date: registration, marked deceased,
            // marked moved and marked quit. Each tooltip names the register-card status it comes
            // from.
            sbTemp.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Patient - reg.datum</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Patient - reg.datum avliden</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum då patienten markerades som Avliden i reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Patient - reg.datum flyttat</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sbTemp.Append("    <DataType>Date</DataType> \n");
            sbTemp.Append("    <CaptionName>Patient - reg.datum slutat</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sbTemp.Append("    <CaptionName>Patient - kön</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // UserFullName and Username share the tooltip "shows user". They are told apart only
            // by DataField and caption.
            sbTemp.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sbTemp.Append("    <CaptionName>Användarnamn, för- och efternamn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar användare</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            sbTemp.Append("  <ColumnParam DataField=\"Username\"> \n");
            sbTemp.Append("    <CaptionName>Användarnamn</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Visar användare</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // CustomerNo is appended last here. Its tooltip repeats the caption, whereas the
            // patient method's CustomerNo uses the register-card tooltip.
            sbTemp.Append("  <ColumnParam DataField=\"CustomerNo\"> \n");
            sbTemp.Append("    <CaptionName>Patientnummer</CaptionName> \n");
            sbTemp.Append("    <HeaderToolTip>Patientnummer</HeaderToolTip> \n");
            sbTemp.Append("    <Width>170</Width> \n");
            sbTemp.Append("  </ColumnParam> \n");
            // The root closes after the last entry, as in PivotPatient_SE, so any column added to
            // this method must be appended above this line.
            sbTemp.Append("</PivotGridColumnParam> \n");
            // The finished text is returned directly. Each call builds a new string from the same
            // fixed fragments.
            return sbTemp.ToString();
        }
    }
}
