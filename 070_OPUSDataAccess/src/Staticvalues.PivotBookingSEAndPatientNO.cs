/*
 * Builds two fixed XML documents that describe pivot grid columns: one for booking data with
 * Swedish captions and one for patient data with Norwegian captions. Each method starts a new
 * StringBuilder, appends literal fragments in a set order and returns the text. Neither method
 * takes input or reads shared state, so every call yields the same string. The root element
 * PivotGridColumnParam carries Version 1.0 and ParamType 1. Each ColumnParam child names its
 * source field in the DataField attribute and holds a caption, usually a header tooltip, a width
 * and sometimes a DataType or ValueToolTip.
 */
using System;
using System.Linq;
using System.Text;

namespace OPUS.DataAccess
{
    partial class Staticvalues
    {
        /// <summary>
        /// Returns the booking column layout as one XML string. A new column needs a complete
        /// ColumnParam block inserted before the closing root tag at the end, because anything
        /// appended after that tag would fall outside the root element.
        /// </summary>
        public static String PivotBooking_SE()
        {
            // The builder is local, so each call produces its own text and nothing carries over
            // between calls.
            StringBuilder xmlstring = new StringBuilder();
            // Each fragment ends with a space and a newline, so the output has one element per
            // line. The attribute quotes are escaped as \" only inside the C# literal and appear
            // as plain quotes in the result.
            xmlstring.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Fragments are appended verbatim, and nothing checks nesting or escapes characters.
            // Each block must close its ColumnParam before the next one opens, and an ampersand or
            // angle bracket in a caption or tooltip has to be written already escaped, for example
            // &amp;.
            xmlstring.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            // Captions and tooltips hold Swedish letters such as å and ä as ordinary characters in
            // the returned string. Their byte form depends only on how a caller later writes the
            // string out.
            xmlstring.Append("    <CaptionName>Adressblock</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            // Every column in both methods gets width 170. To change one column's width, edit that
            // block's own Width line.
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
            // Only date and time columns carry a DataType element. Here it is Date, BookingStart
            // and BookingEnd use Datetime, and blocks without the element give no type in the XML.
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Anlänt - datum</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum och tid då pat. markerades som anländ i tidboken</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // This column's tooltip describes it as a count of minutes before the booked time, so
            // it has no DataType even though it is derived from the arrival time.
            xmlstring.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
            xmlstring.Append("    <CaptionName>Anlänt - antal minuter före start</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Antal minuter före avsatt tid</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // This block and the BookingDuration block are the only ones in this method with a
            // ValueToolTip in addition to the header tooltip. The patient method has none.
            xmlstring.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - summa i journalen</CaptionName> \n");
            // The tooltip text marks this column as recommended for the data area. BookingDuration
            // and NoOfVisits carry the same note.
            xmlstring.Append("    <HeaderToolTip>Summa av skapade journalrader/bokning. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            xmlstring.Append("    <ValueToolTip>Journalrader/bokning, summa i kronor</ValueToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - kategori</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Behandlingskategori noterad i bokning</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Two day columns follow. This one's tooltip says it shows days as numbers, and
            // BookingDayName shows weekday names.
            xmlstring.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - dag</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar dagar i siffror</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - veckodag</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar veckodagarna</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Month appears twice as well: BookingDateMonth shows the month number and
            // BookingMonthName further down shows month names.
            xmlstring.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - månad</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Quarter and year columns follow the same pattern: a caption, a tooltip and the
            // common width, with no DataType.
            xmlstring.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - kvartal</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar kvartal</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - år</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar årtal</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The duration is described as minutes, and its ValueToolTip repeats the unit.
            xmlstring.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - varaktighet</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Längd på bokning i minuter. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            xmlstring.Append("    <ValueToolTip>Antal minuter</ValueToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
            // The type value is spelled Datetime, which differs from Date. Keep the exact spelling
            // when copying a block, because the text is passed on as written.
            xmlstring.Append("    <DataType>Datetime</DataType> \n");
            xmlstring.Append("    <CaptionName>Bokning - sluttid</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum och klockslag för bokningens sluttid</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // BookingID is the only block in this method without a HeaderToolTip element. It has
            // just the caption and width.
            xmlstring.Append("  <ColumnParam DataField=\"BookingID\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - ID</CaptionName> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - månad, namn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Visar månader</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // This Append joins three literals with +, so the opening tag, the DataType and the
            // caption go in one call. The child lines are indented with a tab instead of spaces,
            // which changes only whitespace in the output.
            xmlstring.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n" +
                             "\t<DataType>Date</DataType> \n" +
                             "\t<CaptionName>Bokning - datum</CaptionName> \n");
            // The header tooltip and width for BookingRegDate are appended separately and complete
            // the block started by the joined literal above.
            xmlstring.Append("    <HeaderToolTip>Datum då bokningen skapades</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - resursnamn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Bokad resurs</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // BookingStart and BookingEnd are the two Datetime columns, carrying a time of day
            // along with the date.
            xmlstring.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
            xmlstring.Append("    <DataType>Datetime</DataType> \n");
            xmlstring.Append("    <CaptionName>Bokning - starttid</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum och klockslag för bokningens start</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Another joined literal puts the opening tag and caption in one Append. The rest of
            // the block follows in separate calls, as elsewhere.
            xmlstring.Append("  <ColumnParam DataField=\"BookingWeek\"> \n" +
                             "    <CaptionName>Bokning - vecka</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Veckonummer</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The treating employee is exposed two ways, by full name here and by employee number
            // in the next block.
            xmlstring.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            xmlstring.Append("    <CaptionName>Behandlare, för- och efternamn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Bokad behandlare</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            xmlstring.Append("    <CaptionName>Behandlarnummer</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från behandlares registerkort</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
            xmlstring.Append("    <CaptionName>Antal besök</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Antal besök i tidboken. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Patient fields also appear in the booking layout, so booking rows can be grouped by
            // patient status, place or group.
            xmlstring.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
            xmlstring.Append("    <CaptionName>Patient - aktiv</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            xmlstring.Append("    <CaptionName>Patient - ort</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            xmlstring.Append("    <CaptionName>Patient - för- och efternamn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            xmlstring.Append("    <CaptionName>Patientgrupp</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            xmlstring.Append("    <CaptionName>Patient - postnummer</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Four Date columns on the patient follow: registration date, deceased date, moved
            // date and quit date. Each has its own DataType element.
            xmlstring.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Patient - registreringsdatum</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Patient - reg.datum avliden</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum då patienten markerades som avliden i reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Patient - reg.datum flyttat</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Patient - reg.datum slutat</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The SMS reminder column is described as a mark on the registration card and carries
            // no DataType.
            xmlstring.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
            xmlstring.Append("    <CaptionName>SMSpåminnelse</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Markering för SMS i reg.kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // UserFullName and Username share the same tooltip, the user who created the booking,
            // and differ only in caption.
            xmlstring.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            xmlstring.Append("    <CaptionName>Användarnamn, för- och efternamn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Användare som skapade bokningen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Username\"> \n");
            xmlstring.Append("    <CaptionName>Användarnamn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Användare som skapade bokningen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // BookingStatus comes after the user columns and is the last block before the root
            // closes.
            xmlstring.Append("  <ColumnParam DataField=\"BookingStatus\"> \n");
            xmlstring.Append("    <CaptionName>Bokning - Status</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Status på bokningen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The closing root tag must remain the final fragment so that every ColumnParam sits
            // inside it.
            xmlstring.Append("</PivotGridColumnParam> \n");
            // ToString builds the finished document. Every call rebuilds it from the literals
            // above.
            return xmlstring.ToString();
        }
        /// <summary>
        /// Returns the patient column layout with Norwegian captions, using the same root
        /// attributes and the same ColumnParam shape as PivotBooking_SE. Every column has width
        /// 170, DataType appears only on the two date columns, and no block has a ValueToolTip.
        /// </summary>
        public static String PivotPatient_NO()
        {
            // The method has its own local builder, so this layout is built separately from the
            // booking one and neither shares text with the other.
            StringBuilder xmlstring = new StringBuilder();
            xmlstring.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            xmlstring.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            // Most header tooltips in this method carry the same text, saying the value is taken
            // from the registration card. The exceptions are Count, ExaminationDate and the four
            // risk columns.
            xmlstring.Append("    <CaptionName>Adressesperre</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // AccountNumber is emitted here with caption Kontonr and again in the last block
            // before the root closes, with the same caption and tooltip.
            xmlstring.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
            xmlstring.Append("    <CaptionName>Kontonr</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Address1\"> \n");
            xmlstring.Append("    <CaptionName>Adresse 1</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Address2\"> \n");
            xmlstring.Append("    <CaptionName>Adresse 2</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // BirthDate and ExaminationDate are the only blocks in this method with a DataType,
            // and both use Date.
            xmlstring.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Fødseldato</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"City\"> \n");
            xmlstring.Append("    <CaptionName>Poststed</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Count is listed like a data field. Its tooltip says it shows count and sum of fields
            // in the data area.
            xmlstring.Append("  <ColumnParam DataField=\"Count\"> \n");
            xmlstring.Append("    <CaptionName>Antall</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Country\"> \n");
            xmlstring.Append("    <CaptionName>Nasjonalitet</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // CurrentAge is given only a caption and tooltip, with no DataType, although it is an
            // age rather than text.
            xmlstring.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
            xmlstring.Append("    <CaptionName>Nåværende alder</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // DisplayedPersonalNo is captioned as the full personal number. A separate PersonalNo
            // column is appended near the end with its own caption.
            xmlstring.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
            xmlstring.Append("    <CaptionName>Fødselnummer, fullstendig</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Email\"> \n");
            xmlstring.Append("    <CaptionName>E-post</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The tooltip here refers to the patient's last examination rather than the
            // registration card.
            xmlstring.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
            xmlstring.Append("    <DataType>Date</DataType> \n");
            xmlstring.Append("    <CaptionName>Dato, siste US</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Pasientens siste undersökning</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Fax\"> \n");
            xmlstring.Append("    <CaptionName>Fax</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"FirstName\"> \n");
            xmlstring.Append("    <CaptionName>Fornavn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
            xmlstring.Append("    <CaptionName>Tannhelsegruppe</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Home\"> \n");
            xmlstring.Append("    <CaptionName>Tel.nr, hjem</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // The four Last…Risk columns take their tooltip from the journal rather than the
            // registration card, and each caption names the risk type it shows.
            xmlstring.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
            xmlstring.Append("    <CaptionName>Siste reg kariesrisiko KPTG</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
            xmlstring.Append("    <CaptionName>Siste reg generell risiko KPTGA</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"LastName\"> \n");
            xmlstring.Append("    <CaptionName>Etternavn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // This opening tag has extra leading spaces. Only the whitespace of the output
            // differs, and the block closes normally at the end.
            xmlstring.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
            xmlstring.Append("    <CaptionName>Siste reg periodontittrisiko KPTG</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
            xmlstring.Append("    <CaptionName>Siste reg teknisk riskiko KPTG</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Contact columns follow the same pattern: mobile here, then home and work numbers
            // elsewhere, each with the common tooltip and width.
            xmlstring.Append("  <ColumnParam DataField=\"Mobile\"> \n");
            xmlstring.Append("    <CaptionName>Mobilnr</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
            xmlstring.Append("    <CaptionName>Kommunekode</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Notes\"> \n");
            xmlstring.Append("    <CaptionName>Merknader</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // PassportNo is another identifier column beside the personal and organisation
            // numbers, and it carries no DataType.
            xmlstring.Append("  <ColumnParam DataField=\"PassportNo\"> \n");
            xmlstring.Append("    <CaptionName>Passnr</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
            xmlstring.Append("    <CaptionName>Postnr</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Profession\"> \n");
            xmlstring.Append("    <CaptionName>Arbeid</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // Sex follows the common pattern of a caption, the registration-card tooltip and width
            // 170.
            xmlstring.Append("  <ColumnParam DataField=\"Sex\"> \n");
            xmlstring.Append("    <CaptionName>Kjønn</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            xmlstring.Append("  <ColumnParam DataField=\"Work\"> \n");
            xmlstring.Append("    <CaptionName>Tel.nr, arbeid</CaptionName> \n");
            xmlstring.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("    <Width>170</Width> \n");
            xmlstring.Append("  </ColumnParam> \n");
            // From Active onward the blocks are indented two spaces less, but the element
            // structure matches the earlier blocks.
            xmlstring.Append("<ColumnParam DataField=\"Active\"> \n");
            xmlstring.Append("  <CaptionName>Aktiv</CaptionName> \n");
            xmlstring.Append("  <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("  <Width>170</Width> \n");
            xmlstring.Append("</ColumnParam> \n");
            // PersonalNo is a separate DataField from DisplayedPersonalNo, with its own caption.
            xmlstring.Append("<ColumnParam DataField=\"PersonalNo\"> \n");
            xmlstring.Append("  <CaptionName>Personal nr</CaptionName> \n");
            xmlstring.Append("  <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("  <Width>170</Width> \n");
            xmlstring.Append("</ColumnParam> \n");
            // OrgNo uses the same tooltip and width as the other registration-card fields.
            xmlstring.Append("<ColumnParam DataField=\"OrgNo\"> \n");
            xmlstring.Append("  <CaptionName>Org nr</CaptionName> \n");
            xmlstring.Append("  <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("  <Width>170</Width> \n");
            xmlstring.Append("</ColumnParam> \n");
            // This second AccountNumber block repeats the DataField, caption and tooltip of the
            // one near the top.
            xmlstring.Append("<ColumnParam DataField=\"AccountNumber\"> \n");
            xmlstring.Append("  <CaptionName>Kontonr</CaptionName> \n");
            xmlstring.Append("  <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            xmlstring.Append("  <Width>170</Width> \n");
            xmlstring.Append("</ColumnParam> \n");
            // The closing root tag must stay after all ColumnParam blocks so that they nest inside
            // it.
            xmlstring.Append("</PivotGridColumnParam> \n");
            // Returns the finished patient layout string, rebuilt from the literals on every call.
            return xmlstring.ToString();
        }
    }
}
