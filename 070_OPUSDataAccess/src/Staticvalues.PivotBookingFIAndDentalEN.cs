/*
 * Builds two fixed XML documents, each describing the columns of a pivot grid: every ColumnParam
 * entry pairs a DataField key with a CaptionName, usually a HeaderToolTip, in some entries a
 * DataType, and a Width of 170. PivotBooking_FI covers keys that mostly start with Booking,
 * Patient or Employee and uses mostly Finnish text, while PivotDental_EN covers dental-record keys
 * and uses English text. Neither method takes input or touches shared state. Each appends literal
 * lines to its own StringBuilder and returns the result, so every call yields the same string.
 * Nothing here parses or checks the markup, so a malformed entry only shows up when the string is
 * read as XML.
 */
using System;
using System.Text;

namespace OPUS.DataAccess
{
    partial class Staticvalues
    {

        /// <summary>
        /// Returns the booking pivot column definitions as one string. Entries appear in the output
        /// in exactly the order of the Append calls, so moving a block moves that column's
        /// definition within the document. No XML declaration is written, so the encoding of the
        /// non-ASCII captions is decided only when the caller turns the string into bytes.
        /// </summary>
        public static string PivotBooking_FI()
        {
            // A new builder is created on each call, so no text carries over between calls or
            // between the two methods. The builder starts at default capacity and grows as the
            // lines are appended.
            StringBuilder xml = new StringBuilder();
            // This opens the root element, and its Version and ParamType attribute values are the
            // same literals in both methods. Every ColumnParam block must be appended after this
            // line and before the closing root tag appended just ahead of the return. Each
            // appended line ends in a space and a newline, which fall between elements and do not
            // become part of any element value.
            xml.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each ColumnParam block has the same shape: an opening tag carrying the DataField
            // key, a CaptionName, an optional HeaderToolTip, a Width, then the closing tag. To add
            // a column, append one such complete block inside the root. A block missing its
            // closing tag would leave the whole document unbalanced.
            xml.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            xml.Append("    <CaptionName>Address block</CaptionName> \n");
            // Element text goes into the XML unescaped. A literal '<' or '&' in a caption or
            // tooltip would make the whole document unreadable, so such characters must be written
            // as '&lt;' or '&amp;'.
            xml.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            // Every entry in both methods uses the same Width of 170. For example, six of these
            // columns shown side by side add up to 6 × 170 = 1020 width units. Editing one entry's
            // Width changes only that column.
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
            xml.Append("    <CaptionName>Saapunut - pvm</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Pvm ja aika kun potilas kirjattiin saapuneeksi ajanvarauskirjaan</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
            // Letters such as ä and ö are written directly in the C# literal. They survive only if
            // the string reaches its reader as characters, or in an encoding that can represent
            // them.
            xml.Append("    <CaptionName>Saapunut - minuuttien määrä ennen aikaa</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Minuuttien määrä ennen varattua aikaa</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - summa sairaskertomuksessa</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Luotujen sairaskertomusrivien summa/varattu aika. Suositellaan data-alueelle.</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - kategoria</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Ajanvarauskirjaan merkitty toimenpidekategoria.</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // This entry and the BookingDayName entry just below it have the same caption and
            // tooltip text but different DataField keys. In this document, the key is the only
            // thing that tells entries apart; the caption text is not used to identify them.
            xml.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - viikonpäivä</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää viikonpäivät</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - viikonpäivä</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää viikonpäivät</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - kuukausi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää kuukauden</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // Like the other date-part entries in this method, this entry has no DataType element.
            // The booking document never states a type for any column.
            xml.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - vuosineljännes</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää kvartaalin</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - vuosi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää vuosiluvun</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - pysyvyys</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Ajanvarauksen pituus minuuteissa</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - loppumisaika</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Ajanvarauksen päättymisen pvm ja kellonaika</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // BookingID has no HeaderToolTip, so its block is four appended lines (open tag,
            // caption, width, close) instead of the usual five. A reader of this document gets no
            // tooltip element for this key.
            xml.Append("  <ColumnParam DataField=\"BookingID\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - ID</CaptionName> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - kuukausi, nimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää kuukauden</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n");
            // The leading tab here is only indentation before the element. It lies outside the
            // element's value, so it does not change the caption that is read.
            xml.Append("\t<CaptionName>Ajanvaraus - pvm</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Ajanvarauksen rekisteröinnin pvm</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - resurssin nimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Varattu resurssi</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - aloitettu</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Ajanvarauksen aloituksen pvm ja kellonaika</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BookingWeek\"> \n");
            xml.Append("    <CaptionName>Ajanvaraus - viikko</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Näyttää viikon numeron</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            xml.Append("    <CaptionName>Hoitohenkilö koko nimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Toimenpiteen suorittaneen henkilön nimi</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            xml.Append("    <CaptionName>Hoitohenkilö - nro</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Toimenpiteen suorittaneen henkilön numero</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // The tooltip text contains periods and other plain punctuation, which need no
            // escaping in element content.
            xml.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
            xml.Append("    <CaptionName>Käyntien lukumäärä</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Potilaskäyntien lukumäärä ajanvarauskirjassa. Suositellaan data-alueelle.</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
            xml.Append("    <CaptionName>Potilas on aktiivinen</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Potilas merkitty aktiiviseksi rekisterikortilla</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            xml.Append("    <CaptionName>Potilaan kaupunki</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            xml.Append("    <CaptionName>Potilaan nimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            xml.Append("    <CaptionName>Potilasryhmä</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            xml.Append("    <CaptionName>Potilaan postinumero</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            xml.Append("    <CaptionName>Potilas - rekisteröintipäivä</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Pvm kun potilas rekisteröitiin Opukseen</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            xml.Append("    <CaptionName>Potilas - kuolleeksi rekisteröintipvm</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Pvm kun potilas merkittiin kuolleeksi rekisterikortilla</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            xml.Append("    <CaptionName>Potilas - siirretyksi rekisteröintipvm</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Pvm kun potilas merkittiin siirtyneeksi rekisterikortilla</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            xml.Append("    <CaptionName>Potilas - lopettaneeksi rekisteröintipvm</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Pvm kun potilas merkittiin lopettaneeksi rekisterikortilla</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
            xml.Append("    <CaptionName>SMS muistutus</CaptionName> \n");
            // The escaped \" in the C# literal becomes a plain double quote in the tooltip text.
            // XML allows that unescaped in element content. Inside a DataField attribute, which is
            // delimited by double quotes, the same character would end the value early.
            xml.Append("    <HeaderToolTip>Merkitty \"Toivoo SMS\" rekisterikortilla</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            xml.Append("    <CaptionName>Käyttäjän koko nimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Sairaskertomuskirjauksen tehnyt käyttäjä</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"Username\"> \n");
            xml.Append("    <CaptionName>Käyttäjänimi</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Sairaskertomuskirjauksen tehnyt käyttäjä</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // Entries are not kept in key order, because BookingStatus is appended after Username.
            // Any lookup over these definitions has to go by the DataField key, not by position or
            // alphabetical order.
            xml.Append("  <ColumnParam DataField=\"BookingStatus\"> \n");
            xml.Append("    <CaptionName>Booking, status</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Status on the booking</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // The closing root tag has to stay the last append before ToString. Anything appended
            // after it would sit outside the root element and make the document have more than one
            // top-level node.
            xml.Append("</PivotGridColumnParam> \n");
            // ToString copies the builder's contents into one string. The newline-separated layout
            // is kept, so the result can be read as text as well as parsed as XML.
            return xml.ToString();
        }

        /// <summary>
        /// Returns the dental-record pivot column definitions, built the same way as the booking
        /// ones but with English text. Unlike the booking document, some entries here include a
        /// DataType element. Entries without one leave the column type unstated.
        /// </summary>
        public static string PivotDental_EN()
        {
            // This is a separate builder from the one in the booking method, so the two documents
            // never share text even though both are built from similar literal blocks.
            StringBuilder xml = new StringBuilder();
            // The root line is identical to the booking document's. A reader can only tell the two
            // documents apart by their entries, not by the root's Version or ParamType values.
            xml.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            xml.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            xml.Append("    <CaptionName>Address block</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            xml.Append("    <CaptionName>Business name</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Business that created DR row</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // The Count key has no Date or Currency DataType, so it is one of the untyped entries
            // even though its tooltip speaks of counts and sums.
            xml.Append("  <ColumnParam DataField=\"Count\"> \n");
            xml.Append("    <CaptionName>Count</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Count and sum of fields in Data area</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            // In every typed entry, DataType comes directly after the opening tag and before
            // CaptionName. The only values used in this document are Date and Currency.
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Date</CaptionName> \n");
            xml.Append("\t<HeaderToolTip>Date for DR registration</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            // This is one of three Currency-typed entries in this method, along with DRPrice and
            // DRRefPrice. All other price-like text in tooltips comes from untyped entries.
            xml.Append("    <DataType>Currency</DataType> \n");
            xml.Append("    <CaptionName>Price, children/subscription</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Price children or subscription patients would have payed as regular patients</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // This opening tag is indented by three spaces instead of two. Indentation between
            // elements is not part of any value, so the entry is read the same as its neighbours.
            xml.Append("   <ColumnParam DataField=\"DRDay\"> \n");
            xml.Append("    <CaptionName>Day</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Days in numbers</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("   <ColumnParam DataField=\"DRICD10\"> \n");
            xml.Append("    <CaptionName>ICD10</CaptionName> \n");
            // The tab before HeaderToolTip is indentation between elements, just like the tab in
            // the booking document. The hyphen in the tooltip needs no escaping.
            xml.Append("\t<HeaderToolTip>Registered ICD10-diagnoses</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            xml.Append("    <CaptionName>Weekday</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Weekday</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            xml.Append("    <CaptionName>Hours</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Time shown in even hours</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            xml.Append("    <CaptionName>Insurance code</CaptionName> \n");
            xml.Append("    <HeaderToolTip>National insurance code</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            xml.Append("    <CaptionName>Diagnosis code</CaptionName> \n");
            xml.Append("    <HeaderToolTip>National diagnosis code</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            xml.Append("    <CaptionName>Invoiced</CaptionName> \n");
            // The slash and hyphen in this tooltip are ordinary characters in element content.
            // Only '<' and '&' would need to be written as entities.
            xml.Append("    <HeaderToolTip>Invoiced Yes/No - from the S-column in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            xml.Append("    <CaptionName>Months by number</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Months by number</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            xml.Append("    <CaptionName>Months by name</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Months by name</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            xml.Append("    <CaptionName>Payment type</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Payment type</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            xml.Append("    <DataType>Currency</DataType> \n");
            xml.Append("    <CaptionName>Price</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Price from dental record registrations</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            xml.Append("    <CaptionName>Price code</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Price code in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            xml.Append("    <CaptionName>Printout text</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From predefined record texts</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            xml.Append("    <CaptionName>Product code</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Product code for treatments in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            xml.Append("    <CaptionName>Quarter</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Quarter</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            // The third Currency entry. Changing DataType here affects only DRRefPrice; the other
            // two Currency entries keep their own elements.
            xml.Append("    <DataType>Currency</DataType> \n");
            xml.Append("    <CaptionName>Ref. price</CaptionName> \n");
            xml.Append("    <HeaderToolTip>National insurance referential price in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            xml.Append("    <CaptionName>Surface</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Surfaces with registered treatments in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            xml.Append("    <CaptionName>Tooth</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Teeth with registered treatments in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            // DRTreatmentDate and DRDate are the two Date-typed entries outside the patient
            // registration block further down.
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Treatment date</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Date for registered treatments in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            xml.Append("    <CaptionName>Treatment group</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Registered treatment group in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRType\"> \n");
            xml.Append("    <CaptionName>Treatment type</CaptionName> \n");
            // The equals signs and comma in this tooltip are plain text in element content and
            // need no escaping.
            xml.Append("    <HeaderToolTip>E=Executed, D=Diagnose</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            xml.Append("    <CaptionName>Week</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Week by numbers</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            xml.Append("    <CaptionName>Year</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Year</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // EmployeeFullName also appears as a key in the booking document, with different
            // caption text. Each method holds its own copy, so editing one entry does not change
            // the other.
            xml.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            xml.Append("    <CaptionName>Employee, full name</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Full name of employee who performed treatment</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            xml.Append("    <CaptionName>Employee, number</CaptionName> \n");
            xml.Append("    <HeaderToolTip>ID number on employee who performed treatment</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            xml.Append("    <CaptionName>Patient, age at DR date</CaptionName> \n");
            // The accent mark in "Patient´s" is a non-ASCII character, so it is subject to the
            // same encoding point as the accented letters in the booking captions.
            xml.Append("    <HeaderToolTip>Patient´s age at date for dental record registration</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            xml.Append("    <CaptionName>Patient, city</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            xml.Append("    <CaptionName>Patient, current age</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            xml.Append("    <CaptionName>Patient, full name</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            xml.Append("    <CaptionName>Patient, health group</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            xml.Append("    <CaptionName>Patient, active</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Patient marked as Active in reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // This entry and the four risk entries after it share an identical tooltip. Only their
            // DataField keys and captions set them apart.
            xml.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            xml.Append("    <CaptionName>Patient, last reg caries risk</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            xml.Append("    <CaptionName>Patient, last general risk</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            xml.Append("    <CaptionName>Patient, last reg parodotitis risk</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientLastSubscriptionRisk\"> \n");
            xml.Append("    <CaptionName>Patient, last reg subscription risk</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            xml.Append("    <CaptionName>Patient, last reg technical risk</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            xml.Append("    <CaptionName>Patient, postal code</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            // The four patient registration dates below use the DataType element, like the typed
            // entries above.
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Patient, reg.date</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Date when patient was registered in Opus</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            // Each of the registration-date entries repeats the same DataType line. Removing it
            // from one entry leaves that column untyped without affecting the others.
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Patient, reg.date deceased</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Date when patient was marked Deceased in reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Patient, reg.date moved</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Date when patient was marked Moved in reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            xml.Append("    <DataType>Date</DataType> \n");
            xml.Append("    <CaptionName>Patient, reg.date quitted</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Date when patient was marked Quitted in reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // PatientSex is untyped and uses the same short tooltip as the other registration-card
            // fields.
            xml.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            xml.Append("    <CaptionName>Patient, sex</CaptionName> \n");
            xml.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            xml.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            xml.Append("    <CaptionName>Username, full name</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Full name of user who created dental record registration</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // Username is the last column entry. Any new entry placed after it must still come
            // before the closing root tag appended next.
            xml.Append("  <ColumnParam DataField=\"Username\"> \n");
            xml.Append("    <CaptionName>Username</CaptionName> \n");
            xml.Append("    <HeaderToolTip>Username of user who created dental record registration</HeaderToolTip> \n");
            xml.Append("    <Width>170</Width> \n");
            xml.Append("  </ColumnParam> \n");
            // Closes the root. As in the booking method, this must stay the final append so that
            // every ColumnParam block stays inside a single top-level element.
            xml.Append("</PivotGridColumnParam> \n");
            // Returns the assembled text, with each appended line still ending in a space and a
            // newline.
            return xml.ToString();
        }

    }
}
