/*
 * Rewrites the column-mapping XML of four rows in PivotGridReportSource, one for each pivot data
 * source named in the WHERE clauses: PivotDental, PivotEconomy, PivotBooking and PivotPatient.
 * Update1880 builds each UPDATE as a literal string in its own StringBuilder and inlines the whole
 * XML document as a T-SQL string. It passes each statement to MSSQLDM.ExecuteSQL before it starts
 * building the next one. The sections share no variables; only the order of the four calls links
 * them. Nothing is read from the database first, so each matching row's ColumnMappingXML is
 * replaced outright, whatever it held before.
 */
using System;
using System.Linq;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        #region OPUS70

        #region Version 1880

        /// <summary>
        /// Attribute tags this method as database upgrade step 1880 for the OPUS70 application
        /// version and all builds. The runner that reads the attribute is not part of this file.
        /// </summary>
        [OpusDB(1880, OpusAppVer.Opus70, 1880, OPUS.Main.OpusBuild.General)]
        public void Update1880()
        {
            #region PIVOTDENTAL

            // One UPDATE is built per data source. The four sections are independent and differ
            // only in their column list and WHERE value.
            StringBuilder sqlUpdatePivotDental = new StringBuilder();

            // Each fragment ends in "\n", so the statement and the stored XML keep one element per
            // line. The trailing spaces before "\n" also become part of the stored XML text.
            sqlUpdatePivotDental.Append("UPDATE PivotGridReportSource \n");
            // The XML is inlined as a T-SQL string literal opened by the single quote after "=".
            // No caption or tooltip may contain a single quote unless it is doubled, or the
            // literal ends early and the statement fails. The double quotes are only C# escapes
            // and reach SQL as plain quotes.
            sqlUpdatePivotDental.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each ColumnParam is tied to a result column by its DataField value. The value must
            // match the source's column name exactly for the caption, tooltip and width to apply.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            // CaptionName holds plain XML character data. An ampersand or a less-than sign in a
            // caption must be written as &amp; or &lt;, or the stored document is not well-formed.
            // For example, a caption typed as Ja & Nei must become Ja &amp; Nei in this string.
            // The letters, hyphens and commas used in the captions here need no escaping.
            sqlUpdatePivotDental.Append("    <CaptionName>Firma</CaptionName> \n");
            // HeaderToolTip is optional for each entry: DRDate, DRDayName and many other entries
            // in this section have none. Deleting a tooltip line removes the element from the
            // stored XML altogether rather than leaving an empty element. The entry still keeps
            // its caption and width.
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Vis firma som registrerte journalrad</HeaderToolTip> \n");
            // Every column in all four sources gets the same width of 170.
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            // Each ColumnParam opened on a DataField line must be closed before the next one
            // opens, because XML elements cannot overlap. SQL sees the document only as a string
            // literal. A missing end tag is therefore caught at UPDATE time only if
            // ColumnMappingXML has the xml type; a character column stores the malformed text as
            // it is.
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // "Count" is given a caption and tooltip like any other field. The tooltip text says
            // it shows count and sums in the data area.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"Count\"> \n");
            // The Count entry uses the same caption and tooltip in the dental, economy and patient
            // sections. The booking section has no Count entry. In that section, the NoOfVisits
            // entry is the one whose tooltip recommends it for the data area.
            sqlUpdatePivotDental.Append("    <CaptionName>Antall</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            // The width is written as the literal text 170 in every entry, not taken from a shared
            // constant. Changing the default width means editing each Width fragment in all four
            // builders. A missed line leaves that one column at its old value.
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            // Every fragment carries its own indentation and line break. A whole entry, from its
            // opening ColumnParam line to this end tag, can therefore be moved or removed as one
            // block without touching its neighbours.
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // Attribute values are enclosed in double quotes inside the XML and written as \" in
            // C#. Switching them to single quotes would end the T-SQL literal at the first one
            // unless each quote were doubled. Double quotes are the only form that fits the
            // statement unchanged.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            // DataType is set only on some fields. Fields without it carry just caption, tooltip
            // and width.
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            // In every entry that has a DataType, that element comes before CaptionName, and Width
            // is always the last child. A new entry that keeps this order matches the rest of the
            // document.
            sqlUpdatePivotDental.Append("    <CaptionName>Dato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // DRDayName is listed before DRDay, so the entries in this section are not in strict
            // DataField order. Each entry is tied to its column by its DataField value, not by its
            // position between the root tags.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Ukedag</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // DRDay has an entry only in this section; the economy builder lists DRDayName but not
            // DRDay. To give the economy source the same setting, copy this block into that
            // builder, since the two documents are separate strings.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Dag</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Klokken</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Klokke i hele timer</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Trygdetakst</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // DRInsuranceDiagnosisCode has the caption Diagnosekode here but Takst nr in the
            // economy section. The same DataField can therefore get a different header depending
            // on which source's row is read.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Diagnosekode</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Fakturert</CaptionName> \n");
            // The slash and the comma in this tooltip need no escaping, either as XML text or
            // inside the T-SQL literal.
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Fakturert Ja/Nei, hentes fra S-kollonnen i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            // The month number and month name get separate captions, so the two stay
            // distinguishable when both are placed in the grid.
            sqlUpdatePivotDental.Append("    <CaptionName>Måned - nr</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Måned - navn</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            // The percent sign and the parentheses are ordinary characters in both the XML text
            // and the SQL string. The string sits in a SET clause, not in a LIKE pattern, so % has
            // no wildcard meaning here.
            sqlUpdatePivotDental.Append("    <CaptionName>Fordeling (eks, Normal pas 100%)</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // DRPrice carries no DataType in this section, while the economy section marks the
            // same field as Currency. Each source follows only its own stored document, so the
            // same column can be set up differently in the two grids.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pris</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Priskode</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Priskode i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Utskriftstekst</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Hentes fra forhåndslagrede journaltekster</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Produktkode</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Produktkode i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Trygdens Honorartakst</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Journal flater</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Reg. flater i journallinjer</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Tann</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Tenner med reg. behandling i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            // DRTreatmentDate and DRDate are the two DR fields typed as Date in this section. The
            // other calendar-part DR fields, such as DRDay, DRWeek, DRMonth, DRQuarter and DRYear,
            // carry no DataType.
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Behandlingsdato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Dato for reg. behandling i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Behandlingsgruppe</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Registrert behandlingsgruppe i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRType\"> \n");
            // The captions of DRType and DRTreatmentGroup both begin with Behandlingsgruppe.
            // DRType adds a parenthesised example, and that is the only thing keeping the two
            // caption texts distinct.
            sqlUpdatePivotDental.Append("    <CaptionName>Behandlingsgruppe (eks Utført, diagnose..)</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Uke</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Visar ukenummer</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>År</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // EmployeeFullName has a different caption in each of the three builders that list it.
            // It is 'Behandler, for- og etternavn' here, 'Behandlers for- og etternavn' in economy
            // and 'Behandler navn' in booking. A search for one caption text finds only one
            // section.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Behandler, for- og etternavn</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Navn på den som utførte behandlingen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // EmployeeNo has no tooltip here, whereas the economy and booking sections give it
            // 'Hentes fra behandlers reg.kort'. To add one here, insert a HeaderToolTip line
            // between CaptionName and Width.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Behandler nr</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // PatientAgeAtDRDate and PatientCurrentAge are two separate age fields, and both are
            // untyped here and in economy. The patient document has only the second, under the
            // name CurrentAge.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasientens alder ved journalføring</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // PatientCity, like PatientPostalCode further down, has no tooltip in this section.
            // The booking section gives both fields the tooltip 'Hentes fra reg. kortet'.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - poststed</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - nåværende alder</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - navn</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Pasients for- og etternavn</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // PatientHealthGroup appears in three builders with different settings. It has no
            // DataType here, DataType Currency in economy and the caption Pasientgruppe in
            // booking. The patient section names the field HealthGroup, without the prefix.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - tannhelsegruppe</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // The dental and economy sections use the DataField PatientIsActive, but the booking
            // section uses PatientActive. Each value has to match its own source's column name, so
            // check the name before copying an entry between sections.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Aktiv pasient</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // In dental and economy, the four PatientLast...Risk entries share the tooltip 'Hentes
            // fra tannlanradex i journalen'. The patient section lists the same four fields
            // without the Patient prefix, starting with LastCariesRisk.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - siste reg kariesrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - siste reg generell risiko KPTG</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sqlUpdatePivotDental.Append("    <DataType>Currency</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - siste reg periodontittrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - siste reg teknisk riskiko KPTG</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - postnr</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // PatientRegDate, PatientRegDeceasedDate, PatientRegMovedDate and
            // PatientRegQuittedDate are all typed Date. They appear with the same DataField names
            // in the dental, economy and booking sections, so each of these four blocks has a
            // matching block in both other sections.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - reg dato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sqlUpdatePivotDental.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - sluttet dato</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasient - kjønn</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // RecordID has the caption Pasientnr in the dental and economy sections. The booking
            // and patient sections have no RecordID entry.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Pasientnr</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // UserFullName and Username appear with the same captions in the dental, economy and
            // booking sections. The patient section has neither.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"Username\"> \n");
            sqlUpdatePivotDental.Append("    <CaptionName>Bruker</CaptionName> \n");
            sqlUpdatePivotDental.Append("    <Width>170</Width> \n");
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // Unlike the lines around it, these child lines are indented by three spaces.
            // Whitespace between elements does not change the parsed values.
            sqlUpdatePivotDental.Append("  <ColumnParam DataField=\"ICD10\"> \n");
            sqlUpdatePivotDental.Append("   <CaptionName>ICD10 diagnoser</CaptionName> \n");
            sqlUpdatePivotDental.Append("   <HeaderToolTip>Vis registrerte ICD10 diagnoser</HeaderToolTip> \n");
            sqlUpdatePivotDental.Append("   <Width>170</Width> \n");
            // End of the ICD10 entry. A new dental entry placed after this line must still come
            // before the root end tag below, or it lands outside the XML document.
            sqlUpdatePivotDental.Append("  </ColumnParam> \n");
            // The closing quote after the root end tag closes the SQL literal opened in the SET
            // line. It must stay on the last XML fragment.
            sqlUpdatePivotDental.Append("  </PivotGridColumnParam>' \n");
            // The row is matched by name. If no row has this DataSourceName, the UPDATE changes
            // nothing.
            sqlUpdatePivotDental.Append("WHERE  DataSourceName = 'PivotDental' ");

            // Sends the finished statement. This source's XML is stored before the next section's
            // statement is built.
            MSSQLDM.ExecuteSQL(sqlUpdatePivotDental.ToString());

            #endregion

            #region PIVOTECONOMY

            // The economy source reuses many DataField names from the dental source, but its
            // captions and tooltips are set independently. Editing one list does not change the
            // other.
            StringBuilder sqlUpdatePivotEconomy = new StringBuilder();

            // This UPDATE and SET text is the same as in the dental statement, because the table
            // and column names are repeated verbatim in all four builders. Renaming either one
            // means editing four fragments. ExecuteSQL has no try/catch around it, so if one call
            // throws, the sections after it are never built or sent.
            sqlUpdatePivotEconomy.Append("UPDATE PivotGridReportSource \n");
            // The root element carries Version="1.0" and ParamType="1" in all four documents.
            // These attributes are written by hand in each SET line, not shared between sections.
            sqlUpdatePivotEconomy.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Firma</CaptionName> \n");
            // BusinessName has the short tooltip 'Vis Firma' here, whereas the dental section uses
            // a longer tooltip for the same field.
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Vis Firma</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"Count\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Antall</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Dato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // DRChildrenOrSubscriptionPrice appears only in the economy section. It sits between
            // DRDate and DRDayName rather than in alphabetical order, which does not matter
            // because each entry is tied to its column by its DataField.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            // Currency is one of three DataType spellings used in this method, the others being
            // Date and Datetime. When adding a typed entry, copy one of these spellings exactly.
            sqlUpdatePivotEconomy.Append("    <DataType>Currency</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Barn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Pris om barnepas skulle betalt som vanlig pasient</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Ukedag</CaptionName> \n");
            // DRDayName has a tooltip only in this section. The dental entry for the same field
            // has no tooltip and ends after its caption and width.
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Vis ukedag</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Klokken</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Klokke i hele timer</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Trygdetakst</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Takst nr</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Fakturert</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Fakturert Ja/Nei, hentes fra S-kollonnen i journalen</HeaderToolTip> \n");
            // ValueToolTip appears only on this field in the whole method, next to the usual
            // HeaderToolTip.
            sqlUpdatePivotEconomy.Append("    <ValueToolTip>Fakturert Ja/Nei</ValueToolTip> \n");
            // Width follows ValueToolTip, which keeps the element order used by every entry:
            // DataType, CaptionName, HeaderToolTip, ValueToolTip, Width. Each element is either
            // present in that position or left out.
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            // Several economy captions capitalise their second part, such as Nr, Navn, Poststed,
            // Postnr, Reg dato, Sluttet dato and Kjønn. The dental section writes the same parts
            // in lower case. The differences exist only in the stored text.
            sqlUpdatePivotEconomy.Append("    <CaptionName>Måned - Nr</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Måned - Navn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Fordeling (eks, Normal pas 100%)</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            // DRPrice gets DataType Currency only in this section. The other economy price field
            // typed this way is DRChildrenOrSubscriptionPrice.
            sqlUpdatePivotEconomy.Append("    <DataType>Currency</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pris</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            // DRPriceCode, DRPrintoutText and DRProductCode have tooltips in the dental section
            // but none here.
            sqlUpdatePivotEconomy.Append("    <CaptionName>Priskode</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Utskriftstekst</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Produktkode</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Trygdens honorartakst for journalrad</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // DRSurface and DRTooth have no tooltips here, while the dental section gives each of
            // them one. DRSurface also has a different caption, Flate instead of Journal flater.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Flate</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Tann</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // DRTreatmentDate is typed Date in both sections, but only the dental entry has a
            // tooltip. The same holds for DRTreatmentGroup below.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Behandlingsdato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Behandlingsgruppe</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Behandlingsgruppe (eks Utført, diagnose..)</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            // DRWeek has the caption Ukenr and the tooltip 'Vis ukenr' here. The dental entry uses
            // the caption Uke and a different tooltip.
            sqlUpdatePivotEconomy.Append("    <CaptionName>Ukenr</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Vis ukenr</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>År</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Behandlers for- og etternavn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Behandler nr</CaptionName> \n");
            // This EmployeeNo tooltip matches the booking section's text exactly; the dental entry
            // has none.
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Hentes fra behandlers reg.kort</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasientens alder ved journalføring</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - Poststed</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - nåværende alder</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // PatientFullName has the caption 'Pasient, for- og etternavn' here, 'Pasient - navn'
            // in dental and 'Pasient - for- og etternavn' in booking. Only the dental and booking
            // entries have a tooltip.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient, for- og etternavn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Currency</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - tannhelsegruppe</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // PatientIsActive has the caption 'Pasient - aktiv' here and 'Aktiv pasient' in
            // dental. The tooltips of the two entries also differ.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - aktiv</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Pasient merket som aktiv i personalia</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - siste reg kariesrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - siste reg generell risiko KPTG</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Currency</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - siste reg periodontittrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - sisite reg teknisk riskiko KPTG</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - Postnr</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // The four registration-date blocks from here to PatientRegQuittedDate repeat the
            // dental blocks. The only differences are the capitalised captions Reg dato and
            // Sluttet dato.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - Reg dato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sqlUpdatePivotEconomy.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - Sluttet dato</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasient - Kjønn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Pasientnr</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // UserFullName and Username end the economy list. Unlike the dental section, there is
            // no ICD10 entry after them.
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            sqlUpdatePivotEconomy.Append("  <ColumnParam DataField=\"Username\"> \n");
            sqlUpdatePivotEconomy.Append("    <CaptionName>Bruker</CaptionName> \n");
            sqlUpdatePivotEconomy.Append("    <Width>170</Width> \n");
            sqlUpdatePivotEconomy.Append("  </ColumnParam> \n");
            // The quote right after the root end tag closes the literal, so the stored document
            // ends exactly at the final '>'. The space and line break that follow belong to the
            // SQL text, not to the XML.
            sqlUpdatePivotEconomy.Append("  </PivotGridColumnParam>' \n");
            // Matches only the economy row; the other three sources are untouched by this
            // statement.
            sqlUpdatePivotEconomy.Append("WHERE  DataSourceName = 'PivotEconomy' ");

            // Executed as a separate call, after the dental statement.
            MSSQLDM.ExecuteSQL(sqlUpdatePivotEconomy.ToString());

            #endregion

            #region PIVOTBOOKING

            // The booking source has its own field set (arrival, booking dates, duration,
            // resource). It has no "Count" entry.
            StringBuilder sqlUpdatePivotBooking = new StringBuilder();

            // The booking statement is built only after the economy call returns. Its document
            // uses no DR-prefixed fields; its calendar parts come from fields prefixed Booking or
            // BookingDate.
            sqlUpdatePivotBooking.Append("UPDATE PivotGridReportSource \n");
            sqlUpdatePivotBooking.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // ArrivedDate is typed Date, while BookingStart and BookingEnd are typed Datetime. The
            // arrival entry therefore uses the date-only setting.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Ankomstdato</CaptionName> \n");
            // The space after <HeaderToolTip> is inside the element text, so the stored tooltip
            // begins with a space. XML parsing keeps leading whitespace in text content unless the
            // code that reads it trims the value.
            sqlUpdatePivotBooking.Append("    <HeaderToolTip> Dato da pas ble reg. ankommet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // ArrivedMinutesBeforeStart has no DataType. Its tooltip describes the value as a
            // number of minutes before the scheduled time.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Ankomst - antall min før time</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Antall min før oppsatt tid</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // The tooltip of BookingAmountInDentalRecord describes a sum of treatment lines or
            // time registrations. Like ArrivedMinutesBeforeStart, it is numeric by description but
            // has no DataType here.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - antall i journalen</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Sum av lagte behandlingslinjer/timerregistreringer</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - behandlingskategori</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Behandlingskategori skrevet i timeregistreringen</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // BookingDateDayOfWeek and BookingDayName both describe the weekday: one as a number
            // (tooltip 'Vis dager i tall'), the other as a name. Their captions end in Dag and
            // Ukedag to tell them apart.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Dag</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis dager i tall</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Ukedag</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis ukedager</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // BookingDateMonth holds the month number, and BookingMonthName further down holds the
            // month name. The DataFields in this section use two prefixes, Booking and
            // BookingDate, and each must be spelled exactly as its result column is.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Måned</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis Månedsnr</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // This DataField is BookingDateQuartal, whereas the other sections use DRQuarter. The
            // XML must carry the name exactly as written here.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timerregistrering - kvartal</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis kvartal</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timerregistrering - år</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis Årstall</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // BookingDuration has no DataType. Its tooltip states that the value is in minutes, so
            // a value of 45 reads as 45 minutes.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Varighet</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Vis varighet i minutter</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
            // BookingEnd and BookingStart use DataType "Datetime", not "Date", matching tooltips
            // that speak of date and time of day.
            sqlUpdatePivotBooking.Append("    <DataType>Datetime</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Slutttid</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato og klokkeslett for timens slutttid</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // BookingID has a caption and width but no tooltip. BookingMonthName, UserFullName and
            // Username are the other booking entries without one.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingID\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - ID</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Måned, navn</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // BookingRegDate is the only Booking-prefixed field typed Date; BookingStart and
            // BookingEnd use Datetime.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n");
            // These two fragments are indented with a tab instead of spaces. That is whitespace
            // only inside the XML.
            sqlUpdatePivotBooking.Append("	<DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("	<CaptionName>Timeregistrering - Dato</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato for timeregistrering</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Ressursnavn</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Regsistrert i ressurs</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Datetime</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timerregistrering - Starttid</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato og klokkeslett for timens begynnelse</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"BookingWeek\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Timeregistrering - Uke</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Timeregistrering - Ukenr</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Behandler navn</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Navn på den som utførte behandlingen</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Behandler nr</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra behandlers reg.kort</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Antall besøk</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Antall besøk i timeboken, anbefales til dataområdet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Aktiv pasient</CaptionName> \n");
            // Each patient field in this section, from PatientActive to PatientPostalCode, has the
            // tooltip 'Hentes fra reg. kortet'. The patient section uses the same tooltip for most
            // of its entries.
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - poststed</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - for- og etternavn</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasientgruppe</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - postnr</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - reg dato</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sqlUpdatePivotBooking.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Pasient - sluttet dato</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // SMSReminder appears only in this document; none of the other three sources has an
            // entry for it.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>SMS påminnelse</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <HeaderToolTip>Ønsker SMS i reg. kort</HeaderToolTip> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // UserFullName and Username end the booking list, with the same captions as in the
            // dental and economy sections.
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            sqlUpdatePivotBooking.Append("  <ColumnParam DataField=\"Username\"> \n");
            sqlUpdatePivotBooking.Append("    <CaptionName>Bruker</CaptionName> \n");
            sqlUpdatePivotBooking.Append("    <Width>170</Width> \n");
            sqlUpdatePivotBooking.Append("  </ColumnParam> \n");
            // This is the same closing fragment, root end tag plus closing quote, as in the other
            // sections. Anything appended after this line lands outside the XML and is parsed as
            // SQL, so new entries must go above it.
            sqlUpdatePivotBooking.Append("  </PivotGridColumnParam>' \n");
            // Matches only the booking row.
            sqlUpdatePivotBooking.Append("WHERE  DataSourceName = 'PivotBooking' ");

            // Executed as its own call, after the economy statement.
            MSSQLDM.ExecuteSQL(sqlUpdatePivotBooking.ToString());
            #endregion

            #region PIVOTPATIENT

            // The patient source describes registration-card fields (address, phones,
            // identifiers). Almost every tooltip says the value is taken from the registration
            // card.
            StringBuilder sqlUpdatePivotPatient = new StringBuilder();

            // Most DataFields in this fourth statement lack the Patient prefix used in the other
            // sections, for example City, PostalCode, HealthGroup and CurrentAge. Entries copied
            // from those sections must be renamed to match this source's column names.
            sqlUpdatePivotPatient.Append("UPDATE PivotGridReportSource \n");
            // The literal has no N prefix, so characters such as å and ø are stored through the
            // database's non-Unicode code page unless the column's collation covers them.
            sqlUpdatePivotPatient.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // The entries in this document are sorted by DataField from AccountNumber through
            // Work. A new entry placed in its alphabetical position keeps that order.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Kontonr</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Address1\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Adresse 1</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Address2\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Adresse 2</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // BirthDate and ExaminationDate are the only entries in this document typed Date;
            // every other field has no DataType.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
            sqlUpdatePivotPatient.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Fødseldato</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"City\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Poststed</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Count\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Antall</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Vis antall og sum av felt i dataområdet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Country\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Nasjonalitet</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Nåværende alder</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // DisplayedPersonalNo has the same tooltip as most fields here. Only Count,
            // ExaminationDate and the four Last...Risk entries use a different tooltip text.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Fødselnummer, fullstendig</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Email\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>E-post</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
            sqlUpdatePivotPatient.Append("    <DataType>Date</DataType> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Dato, siste US</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Pasientens siste undersökning</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Fax\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Fax</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"FirstName\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Fornavn</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Tannhelsegruppe</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // Home, Mobile and Work hold three phone numbers, but alphabetical order keeps them
            // apart in the list. Their captions (Tel.nr, hjem; Mobilnr; Tel.nr, arbeid) are what
            // tell them apart.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Home\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Tel.nr, hjem</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // LastCariesRisk, LastGeneralRisk, LastParodontitisRisk and LastTechnicalRisk are the
            // unprefixed names of the PatientLast...Risk fields in the dental and economy
            // documents. None of the four has a DataType here.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Siste reg kariesrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Siste reg generell risiko KPTGA</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"LastName\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Etternavn</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // This opening tag has four leading spaces instead of two. Indentation does not affect
            // the parsed XML.
            sqlUpdatePivotPatient.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Siste reg periodontittrisiko KPTG</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Siste reg teknisk riskiko KPTG</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra tannlanradex i journalen</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Mobile\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Mobilnr</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Kommunekode</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Notes\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Merknader</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"PassportNo\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Passnr</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Postnr</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Profession\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Arbeid</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // Sex here corresponds to PatientSex in the dental and economy documents; the booking
            // document has no field for it.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Sex\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Kjønn</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // Work is the last entry, so a new field that sorts after it goes between this block's
            // end tag and the root end tag below.
            sqlUpdatePivotPatient.Append("  <ColumnParam DataField=\"Work\"> \n");
            sqlUpdatePivotPatient.Append("    <CaptionName>Tel.nr, arbeid</CaptionName> \n");
            sqlUpdatePivotPatient.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
            sqlUpdatePivotPatient.Append("    <Width>170</Width> \n");
            sqlUpdatePivotPatient.Append("  </ColumnParam> \n");
            // Closes the patient document. Unlike the other three sections, this one has no
            // UserFullName or Username entries.
            sqlUpdatePivotPatient.Append("  </PivotGridColumnParam>' \n");
            // Matches only the patient row.
            sqlUpdatePivotPatient.Append("WHERE  DataSourceName = 'PivotPatient' ");

            // Last of the four statements. Running the step again rewrites the same four values,
            // so a rerun leaves the rows as they are after the first run.
            MSSQLDM.ExecuteSQL(sqlUpdatePivotPatient.ToString());

            #endregion
        }

        #endregion

        #endregion
    }
}
