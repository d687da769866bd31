/*
 * Builds two fixed XML documents, returned as strings, that describe pivot grid columns with
 * Norwegian captions: one list for economy data and one for dental data. Each static method
 * appends a root PivotGridColumnParam element and then one ColumnParam element per data field.
 * Every entry holds a caption and a width, and some also hold a header tooltip, a value tooltip or
 * a data type. Neither method takes input or touches shared state, so they can be called in any
 * order, and each call returns a newly built string. The two lists overlap heavily but are kept
 * separately, so a change to a shared field has to be made in both methods.
 */
namespace OPUS.DataAccess
{
    partial class Staticvalues
    {
        /// <summary>
        /// Returns the economy column list as one XML string. It has no parameters and reads no
        /// fields, so the result is the same on every call. Each call still builds the text again
        /// from a new StringBuilder. Entries come out in exactly the order of the Append calls
        /// below, so moving an Append block moves that column's entry in the output.
        /// </summary>
        public static string PivotEconomy_NO()
        {
            // A single builder collects roughly two hundred fragments. Concatenating them with
            // plain string addition would create a new intermediate string at every step, while
            // the builder grows one buffer and produces the final string once at the end.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // Opens the root element with fixed Version and ParamType attributes. Every fragment
            // in both methods ends with a space and a newline, so each element sits on its own
            // line. The closing tag appended at the end must stay paired with this opening tag, or
            // the returned text is no longer well-formed XML.
            sb.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each column entry follows the same shape: an opening ColumnParam tag whose DataField
            // attribute names the field, then its child elements, then a closing tag. The
            // attribute quotes are written as \" so that the C# literal yields plain double quotes
            // in the XML.
            sb.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            sb.Append("    <CaptionName>Adressesperre</CaptionName> \n");
            // HeaderToolTip is optional. Entries without a tooltip leave the element out entirely
            // rather than writing an empty one. For example, DRDate and DRInsuranceCode further
            // down carry only a caption, a width and, for DRDate, a data type.
            sb.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            // Every entry in both methods sets Width to 170. Because each entry repeats the value,
            // a different default width would have to be changed in every entry.
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sb.Append("    <CaptionName>Firma</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Vis Firma</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb.Append("    <CaptionName>Antall</CaptionName> \n");
            // Caption and tooltip text is appended as-is, with no XML escaping. Any new text that
            // contains an ampersand or a less-than sign must be written as &amp; or &lt;, or the
            // returned string will not parse. None of the texts in either method currently contain
            // those characters.
            sb.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            // Where an entry has a DataType, that element comes before CaptionName. The only
            // values used in this file are Date and Currency. Entries without a DataType omit the
            // element entirely.
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Dato</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            // DRChildrenOrSubscriptionPrice is typed as Currency in this list. The dental list
            // declares the same DataField near its end with a different caption and no DataType.
            // The two lists are independent literals, so neither one follows changes made to the
            // other.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Barn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pris om barnepas skulle betalt som vanlig pasient</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sb.Append("    <CaptionName>Ukedag</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Vis ukedag</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb.Append("    <CaptionName>Klokken</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Klokke i hele timer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb.Append("    <CaptionName>Trygdetakst</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sb.Append("    <CaptionName>Takst nr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sb.Append("    <CaptionName>Fakturert</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Fakturert Ja/Nei, hentes fra S-kollonnen i journalen</HeaderToolTip> \n");
            // ValueToolTip appears only in this entry across both methods; DRInvoiced in the
            // dental list has a header tooltip only. It sits after HeaderToolTip and before Width.
            sb.Append("    <ValueToolTip>Fakturert Ja/Nei</ValueToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            // Captions here and below contain non-ASCII letters such as å and ø. A .NET string
            // keeps them as UTF-16 characters, so their byte encoding is decided only where the
            // returned string is written out or parsed.
            sb.Append("    <CaptionName>Måned - Nr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sb.Append("    <CaptionName>Måned - Navn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb.Append("    <CaptionName>Fordeling (eks, Normal pas 100%)</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            // DRPrice carries a Currency DataType here. The dental list's DRPrice entry has none,
            // so the same field is declared differently by the two methods.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pris</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sb.Append("    <CaptionName>Priskode</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sb.Append("    <CaptionName>Utskriftstekst</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sb.Append("    <CaptionName>Produktkode</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sb.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sb.Append("    <CaptionName>Trygdens honorartakst for journalrad</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sb.Append("    <CaptionName>Flate</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sb.Append("    <CaptionName>Tann</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRTreatmentDate is one of the entries given a Date DataType. DRDate and the four
            // patient registration dates further down are the others in this list.
            sb.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Behandlingsdato</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sb.Append("    <CaptionName>Behandlingsgruppe</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb.Append("    <CaptionName>Behandlingsgruppe (eks Utført, diagnose..)</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sb.Append("    <CaptionName>Ukenr</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Vis ukenr</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sb.Append("    <CaptionName>År</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb.Append("    <CaptionName>Behandlers for- og etternavn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb.Append("    <CaptionName>Behandler nr</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra behandlers reg.kort</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sb.Append("    <CaptionName>Pasientens alder ved journalføring</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb.Append("    <CaptionName>Pasient - Poststed</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb.Append("    <CaptionName>Pasient - nåværende alder</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb.Append("    <CaptionName>Pasient, for- og etternavn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            // PatientHealthGroup carries a Currency DataType in this list. The dental list
            // declares the same DataField with no DataType.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pasient - tannhelsegruppe</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sb.Append("    <CaptionName>Pasient - aktiv</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pasient merket som aktiv i personalia</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The four PatientLast…Risk entries share the same HeaderToolTip text. Each entry
            // writes it out in full because no fragment is shared between entries, so changing the
            // wording means editing all four, and the four in the dental list as well.
            sb.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - siste reg kariesrisiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - siste reg generell risiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            // Of the four risk entries, only PatientLastParodontitisRisk has a DataType, Currency.
            // The dental list repeats that same arrangement.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pasient - siste reg periodontittrisiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - sisite reg teknisk riskiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb.Append("    <CaptionName>Pasient - Postnr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // These four patient date entries each declare DataType Date and a HeaderToolTip. The
            // dental list has the same four entries, with lower-case caption variants.
            sb.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - Reg dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - Sluttet dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb.Append("    <CaptionName>Pasient - Kjønn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sb.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb.Append("    <CaptionName>Bruker</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("<ColumnParam DataField=\"Username\"> \n");
            sb.Append("  <CaptionName>Bruker</CaptionName> \n");
            sb.Append("  <Width>170</Width> \n");
            sb.Append("</ColumnParam> \n");
            // DRDay sits near the end of the economy list, while the dental list places it right
            // after DRDayName with a shorter caption. The indentation of these fragments differs
            // from the entries above, but that changes only whitespace between elements, not the
            // element structure.
            sb.Append("<ColumnParam DataField=\"DRDay\"> \n");
            sb.Append("  <CaptionName>Dag nummer</CaptionName> \n");
            sb.Append("  <Width>170</Width> \n");
            sb.Append("</ColumnParam> \n");
            // CustomerNo is the last column entry here and appears only in the economy list. Its
            // caption and tooltip hold the same text.
            sb.Append("  <ColumnParam DataField=\"CustomerNo\"> \n");
            sb.Append("    <CaptionName>Pasientnummer</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pasientnummer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The closing root tag must remain the final Append. An entry added after it would sit
            // outside the root element, and the string would no longer be a single-rooted XML
            // document.
            sb.Append("</PivotGridColumnParam> \n");
            // Converts the builder's contents into the result. The builder is local, so nothing
            // outlives the call except the returned string.
            return sb.ToString();
        }


        #region PivotDental_NO

        /// <summary>
        /// Returns the dental column list in the same XML format as the economy method. It shares
        /// most DataFields with that list but differs in captions, tooltips and data types. It adds
        /// ICD10 and DRICD10 entries and has no CustomerNo entry. Like the economy method, it takes
        /// no input and builds a new string on each call.
        /// </summary>
        public static string PivotDental_NO()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // Uses the same root element and attribute values as the economy list, so both strings
            // have the same outer structure and differ only in their ColumnParam entries.
            sb.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            sb.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            sb.Append("    <CaptionName>Adressesperre</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sb.Append("    <CaptionName>Firma</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Vis firma som registrerte journalrad</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb.Append("    <CaptionName>Antall</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Dato</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sb.Append("    <CaptionName>Ukedag</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRDay appears here, directly after DRDayName, with the caption "Dag". In the economy
            // list it appears near the end with a longer caption.
            sb.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            sb.Append("    <CaptionName>Dag</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb.Append("    <CaptionName>Klokken</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Klokke i hele timer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb.Append("    <CaptionName>Trygdetakst</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            // The same DataField, DRInsuranceDiagnosisCode, gets a different caption here than in
            // the economy list. Captions are chosen per list, not per field.
            sb.Append("    <CaptionName>Diagnosekode</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Unlike the economy entry for DRInvoiced, this one has no ValueToolTip; it has only
            // the header tooltip.
            sb.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sb.Append("    <CaptionName>Fakturert</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Fakturert Ja/Nei, hentes fra S-kollonnen i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            sb.Append("    <CaptionName>Måned - nr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sb.Append("    <CaptionName>Måned - navn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb.Append("    <CaptionName>Fordeling (eks, Normal pas 100%)</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // DRPrice has no DataType in this list, while the economy list marks it as Currency.
            sb.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            sb.Append("    <CaptionName>Pris</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sb.Append("    <CaptionName>Priskode</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Priskode i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sb.Append("    <CaptionName>Utskriftstekst</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra forhåndslagrede journaltekster</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sb.Append("    <CaptionName>Produktkode</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Produktkode i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sb.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sb.Append("    <CaptionName>Trygdens Honorartakst</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            // DRSurface and DRTooth here carry header tooltips that their economy counterparts
            // lack. This is another spot where otherwise identical fields differ between the two
            // literals.
            sb.Append("    <CaptionName>Journal flater</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Reg. flater i journallinjer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sb.Append("    <CaptionName>Tann</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Tenner med reg. behandling i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Behandlingsdato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato for reg. behandling i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sb.Append("    <CaptionName>Behandlingsgruppe</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Registrert behandlingsgruppe i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb.Append("    <CaptionName>Behandlingsgruppe (eks Utført, diagnose..)</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sb.Append("    <CaptionName>Uke</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar ukenummer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sb.Append("    <CaptionName>År</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb.Append("    <CaptionName>Behandler, for- og etternavn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Navn på den som utførte behandlingen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb.Append("    <CaptionName>Behandler nr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sb.Append("    <CaptionName>Pasientens alder ved journalføring</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb.Append("    <CaptionName>Pasient - poststed</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb.Append("    <CaptionName>Pasient - nåværende alder</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb.Append("    <CaptionName>Pasient - navn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Pasients for- og etternavn</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sb.Append("    <CaptionName>Pasient - tannhelsegruppe</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sb.Append("    <CaptionName>Aktiv pasient</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - siste reg kariesrisiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - siste reg generell risiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            // As in the economy list, this is the only risk entry given a DataType.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pasient - siste reg periodontittrisiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sb.Append("    <CaptionName>Pasient - siste reg teknisk riskiko KPTG</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb.Append("    <CaptionName>Pasient - postnr</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - reg dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Pasient - sluttet dato</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb.Append("    <CaptionName>Pasient - kjønn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sb.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb.Append("    <CaptionName>Bruker</CaptionName> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The ICD10 entry and the two entries after it use slightly different indentation from
            // the rest of the list. That affects only whitespace between elements. ICD10 and
            // DRICD10 are separate DataFields, so both entries are emitted.
            sb.Append("  <ColumnParam DataField=\"ICD10\"> \n");
            sb.Append("   <CaptionName>ICD10 diagnoser</CaptionName> \n");
            sb.Append("   <HeaderToolTip>Vis registrerte ICD10 diagnoser</HeaderToolTip> \n");
            sb.Append("   <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append(" <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            // The caption contains an en dash, which, like the Norwegian letters, is a non-ASCII
            // character. It is carried through unchanged in the returned string.
            sb.Append("  <CaptionName>Barn – underliggende pris</CaptionName> \n");
            sb.Append("  <Width>170</Width> \n");
            sb.Append(" </ColumnParam> \n");
            // DRICD10 is a DataField distinct from ICD10 above. Neither ICD10 nor DRICD10 appears
            // in the economy list.
            sb.Append(" <ColumnParam DataField=\"DRICD10\"> \n");
            sb.Append("  <CaptionName>IDC 10 diagnose</CaptionName> \n");
            sb.Append("  <Width>170</Width> \n");
            sb.Append(" </ColumnParam> \n");
            // Closes the root element opened at the start of the method. It must remain the final
            // fragment, for the same reason as in the economy list.
            sb.Append("</PivotGridColumnParam> \n");
            // Returns the completed text. The local builder is discarded when the method returns.
            return sb.ToString();
        }
        #endregion
    }
}
