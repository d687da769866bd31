/*
 * Rewrites the stored pivot-grid column settings of four report sources by building four T-SQL
 * UPDATE statements as plain text and passing each to this.MSSQLDM.ExecuteSQL in turn: economy,
 * dental, patient, then booking. Each statement has its own StringBuilder. The SET clause opens a
 * single-quoted literal holding one PivotGridColumnParam XML document, the ColumnParam entries are
 * appended one line at a time, the literal closes after the root end tag, and a WHERE clause picks
 * the row by DataSourceName. The only object the four steps share is MSSQLDM. If one ExecuteSQL
 * call throws, the statements after it in the method are never built or sent.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;
using OP = OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Upgrade step 1880 rewrites the pivot column settings of four report sources:
        /// PivotEconomy, PivotDental, PivotPatient and PivotBooking. Each source gets one UPDATE
        /// that sets a fixed text, so running the step again leaves the same stored values. The
        /// number 1880 appears as the first and third attribute argument and in the method name.
        /// </summary>
        [OpusDB(
            1880,
            OpusAppVer.Opus70,
            1880,
            OpusBuild.None)]
        public void Update1880()
        {
            // Holds the economy statement. Nothing reads it until ToString is called for
            // ExecuteSQL, so every Append that belongs to this statement must come before that
            // call; text appended after it would not be sent.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();

            // The literal has no N prefix, so SQL Server reads it as varchar in the database's
            // default collation. The letters å, ä and ö in the captions are stored as written only
            // when that collation's code page holds them.
            sb.Append("UPDATE PivotGridReportSource \n");
            // This SET replaces the whole ColumnMappingXML document for the matching row. Nothing
            // is merged with the value stored before. A DataField left out of the list below has
            // no ColumnParam entry once the step has run, so keeping a column's settings means
            // listing it here.
            sb.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each appended line ends with " \n", so the stored document keeps these indents and
            // line breaks as whitespace between elements. The text inside CaptionName and
            // HeaderToolTip is not affected.
            sb.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            // The XML is a T-SQL string literal bounded by single quotes. An apostrophe added to
            // any caption or tooltip must be written twice ('') or it ends the literal early and
            // the statement no longer parses. The attribute quotes need no SQL escaping; the \"
            // only satisfies C#.
            sb.Append("    <CaptionName>Företagsnamn</CaptionName> \n");
            // The economy tooltip is only "Visar företag". The dental block gives the same field a
            // longer tooltip about the company that created the journal rows.
            sb.Append("    <HeaderToolTip>Visar företag</HeaderToolTip> \n");
            // Every ColumnParam in all four documents sets Width to 170.
            sb.Append("    <Width>170</Width> \n");
            // Entries in this step keep one element order: the opening tag with DataField, an
            // optional DataType, CaptionName, an optional HeaderToolTip and ValueToolTip, Width,
            // and then this closing tag on its own line.
            sb.Append("  </ColumnParam> \n");
            // Count appears in the economy, dental and patient sources with the same caption and
            // tooltip. The booking source has NoOfVisits instead.
            sb.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb.Append("    <CaptionName>Antal</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Only some entries carry a DataType element. The values used in this step are Date,
            // Currency and Datetime.
            sb.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            // XML element names are case-sensitive. DataType, CaptionName, HeaderToolTip,
            // ValueToolTip and Width keep this exact spelling wherever the same element is meant.
            // Nothing in this method parses the XML, so every ColumnParam opened must also be
            // closed by hand.
            sb.Append("    <DataType>Date</DataType> \n");
            // DRDate is typed Date, as are DRTreatmentDate and the patient registration dates. The
            // economy block sets no DataType on DRDay, DRMonth, DRWeek or DRYear, which by their
            // tooltips show a day number, a month number, a week number and a year.
            sb.Append("    <CaptionName>Datum</CaptionName> \n");
            // The dental block repeats this tooltip word for word but indents it with a tab
            // instead of four spaces.
            sb.Append("    <HeaderToolTip>Datum för journalregistrering</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pris - barn/abonnemangspatient</CaptionName> \n");
            // Per the tooltip, the value is what a child or subscription patient would have paid
            // as an ordinary patient, and the entry is typed Currency to match.
            sb.Append("    <HeaderToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</HeaderToolTip> \n");
            // This entry, DRWeek, BookingAmountInDentalRecord and BookingDuration are the only
            // ones in this step that set a ValueToolTip beside the HeaderToolTip.
            sb.Append("    <ValueToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</ValueToolTip> \n");
            // The dental entry for this field stops after HeaderToolTip and has no ValueToolTip,
            // so in that one element the two sources differ.
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The economy block lists DRDayName before DRDay. The dental block has DRDay, then
            // DRICD10, then DRDayName. The order differs between sources, and nothing in this
            // method reads or sorts the entries.
            sb.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sb.Append("    <CaptionName>Veckodag</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar veckodag</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            // The caption here is the plural "Dagar". The dental block captions the same field
            // "Dag".
            sb.Append("    <CaptionName>Dagar</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Dag visat i siffror</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb.Append("    <CaptionName>Klockslag</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Klockslag i hela timmar</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb.Append("    <CaptionName>FK åtgärdskod</CaptionName> \n");
            // FK in the captions stands for Försäkringskassan, as this tooltip spells out; the
            // same holds for the diagnosis code and reference price entries.
            sb.Append("    <HeaderToolTip>Försäkringskassans åtgärdskod</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sb.Append("    <CaptionName>FK diagnoskod</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Försäkringskassans diagnoskod</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sb.Append("    <CaptionName>Fakturerat</CaptionName> \n");
            // Per its tooltip, the invoiced flag is a yes/no value read from the S column of the
            // journal. The dental wording capitalizes Ja/Nej and this one does not.
            sb.Append("    <HeaderToolTip>Fakturerat ja/nej - hämtas från S-kolumnen i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            // This caption uses a comma, "Månad, nr", and the next field has "Månad, namn". The
            // dental block writes "Månad - nr" and "Månad - namn", so the two sources show
            // different captions for the same fields.
            sb.Append("    <CaptionName>Månad, nr</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sb.Append("    <CaptionName>Månad, namn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar månad</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb.Append("    <CaptionName>Fördelning</CaptionName> \n");
            // The tooltip names five payment distributions: normal, patient 100%, FK 100%, raised
            // compensation and child dental care.
            sb.Append("    <HeaderToolTip>Fördelning vid betalning: Normal, Patient 100%, FK 100%, Förhöjd ersättning, Barntandvård</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            // DRPrice, DRRefPrice and DRChildrenOrSubscriptionPrice are typed Currency in both the
            // economy and dental blocks.
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Pris</CaptionName> \n");
            // The tooltip recommends placing the price in the pivot's data area (Dataarea). By the
            // Count tooltip, that area shows counts and sums of its fields.
            sb.Append("    <HeaderToolTip>Visar pris, rekommenderad placering i Dataarea</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sb.Append("    <CaptionName>Priskod</CaptionName> \n");
            // The economy tooltips for DRPriceCode and DRProductCode refer to the codes in Opus in
            // general. The dental block words both as codes on actions in the journal.
            sb.Append("    <HeaderToolTip>Priskoder i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sb.Append("    <CaptionName>Utskriftstext</CaptionName> \n");
            // Per the tooltip, the printout text comes from prestored journal texts. The dental
            // block uses the same wording.
            sb.Append("    <HeaderToolTip>Hämtas från förhandslagrade journaltexter</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sb.Append("    <CaptionName>Produktkod</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Produktkoder i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sb.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar kvartal</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            // The dental tooltip for this field adds "för varje journalrad", meaning per journal
            // row. The economy text ends at the reference price.
            sb.Append("    <CaptionName>FK referenspris</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Försäkringskassans referenspris</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sb.Append("    <CaptionName>Tandyta</CaptionName> \n");
            // The economy tooltips for DRSurface and DRTooth begin with "Reg.". The dental block
            // rewords both in terms of actions in the journal.
            sb.Append("    <HeaderToolTip>Reg. tandytor för åtgärder</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sb.Append("    <CaptionName>Tand</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Reg. tänder för åtgärder</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            // By their tooltips, DRDate holds the date of the journal registration and
            // DRTreatmentDate the date the treatment was registered. The two entries are typed
            // Date in both the economy and dental blocks.
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Behandlingsdatum</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Datum då behandling registrerades</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            // The dental tooltip for the treatment group refers to the group registered in the
            // journal instead of this generic "Visar behandlingsgrupp".
            sb.Append("    <CaptionName>Behandlingsgrupp</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar behandlingsgrupp</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb.Append("    <CaptionName>Åtgärdstyp</CaptionName> \n");
            // The tooltip spells out the type letters: U means performed (Utfört) and D means
            // diagnosis (Diagnos).
            sb.Append("    <HeaderToolTip>U=Utfört D=Diagnos</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sb.Append("    <CaptionName>Vecka</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar veckonummer</HeaderToolTip> \n");
            // The ValueToolTip gives the week-number meaning in a shorter form. The dental DRWeek
            // entry is identical, this element included.
            sb.Append("    <ValueToolTip>Veckonummer</ValueToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sb.Append("    <CaptionName>År</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar årtal</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // The economy, dental and booking sources all carry EmployeeFullName, EmployeeNo,
            // UserFullName and Username. The captions for the employee name and the user fields
            // match across sources, but the tooltips are worded per source.
            sb.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            // The economy caption is "Behandlare - namn". The dental and booking blocks caption
            // this field "Behandlare, för- och efternamn".
            sb.Append("    <CaptionName>Behandlare - namn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Behandlares för- och efternamn</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb.Append("    <CaptionName>Behandlarnummer</CaptionName> \n");
            // This tooltip says the number is read from the practitioner's registration card. The
            // booking block spells it "registerkort", and the dental block describes the person
            // who performed the treatment.
            sb.Append("    <HeaderToolTip>Behandlares ID-nr. Hämtas från behandlares reg.kort</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // Per their tooltips, PatientAgeAtDRDate is tied to the moment the journal entry was
            // made, while PatientCurrentAge below is read from the registration card. The dental
            // tooltip for this field is worded differently but has the same meaning.
            sb.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sb.Append("    <CaptionName>Patient - ålder vid journalföring</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Patients ålder då journalregistrering skapades</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // PatientCity and PatientPostalCode have the same captions and tooltips in the
            // economy, dental and booking blocks.
            sb.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb.Append("    <CaptionName>Patient - ort</CaptionName> \n");
            // This tooltip, meaning read from the registration card, is reused word for word by
            // many patient fields in all four blocks.
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb.Append("    <CaptionName>Patient - nuvarande ålder</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb.Append("    <CaptionName>Patient - namn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Patients för- och efternamn</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            // This caption is "Patient - patientgrupp". The dental and booking blocks use
            // "Patientgrupp" for PatientHealthGroup, and the patient block uses it for
            // HealthGroup.
            sb.Append("    <CaptionName>Patient - patientgrupp</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            // The caption and tooltip of this entry are the same in the economy, dental and
            // booking blocks.
            sb.Append("    <CaptionName>Patient - aktiv</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            // All five PatientLast…Risk entries point to Tandhälsa in the journal. Four of their
            // captions end in "enl. KPTA" or "enl.KPTA", and the subscription risk caption does
            // not.
            sb.Append("    <CaptionName>Patient - senast reg kariesrisk enl.KPTA</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sb.Append("    <CaptionName>Patient - senast reg allmänn risk enl. KPTA</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sb.Append("    <DataType>Currency</DataType> \n");
            sb.Append("    <CaptionName>Patient - senast reg parodotitrisk enl. KPTA</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastSubscriptionRisk\"> \n");
            // This caption reads "sista reg.". The dental block has "senaste reg." and the patient
            // block "Senaste reg" for the matching field, so the three sources word it
            // differently.
            sb.Append("    <CaptionName>Patient - sista reg. abonnemangsrisk</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sb.Append("    <CaptionName>Patient - senast reg teknisk risk enl. KPTA</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb.Append("    <CaptionName>Patient - postnummer</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            // The four PatientReg…Date entries are all typed Date. Their tooltips name the event
            // each date records: registration in Opus, then being marked Avliden, Flyttat or
            // Slutat on the registration card.
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Patient - reg.datum</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Patient - reg.datum avliden</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Datum då patienten markerades som Avliden i reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Patient - reg.datum flyttat</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb.Append("    <DataType>Date</DataType> \n");
            sb.Append("    <CaptionName>Patient - reg.datum slutat</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb.Append("    <CaptionName>Patient - kön</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            // RecordID is captioned as the patient number and is read from the registration card
            // per its tooltip. The dental block gives it the same text, and the booking block has
            // no RecordID entry.
            sb.Append("    <CaptionName>Patientnummer</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            // The economy block gives both user fields the generic tooltip "Visar användare". The
            // dental and booking blocks describe the user who created the journal entry or the
            // booking.
            sb.Append("    <CaptionName>Användarnamn, för- och efternamn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar användare</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            sb.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb.Append("    <CaptionName>Användarnamn</CaptionName> \n");
            sb.Append("    <HeaderToolTip>Visar användare</HeaderToolTip> \n");
            sb.Append("    <Width>170</Width> \n");
            sb.Append("  </ColumnParam> \n");
            // This apostrophe closes the SQL literal, so the stored value ends at the closing root
            // tag. The trailing space and line break are SQL whitespace, not part of the XML.
            sb.Append("  </PivotGridColumnParam>' \n");
            // Only rows whose DataSourceName equals this name, under the column's collation, are
            // changed. If no row has the name, the UPDATE affects zero rows and raises no error.
            // If several rows have it, they all receive the same XML.
            sb.Append("WHERE  DataSourceName = 'PivotEconomy' ");

            // Each statement goes to ExecuteSQL on its own and targets a different DataSourceName.
            // None of the four reads what another writes, so their order carries no dependency.
            this.MSSQLDM.ExecuteSQL(sb.ToString());


            // A fresh builder keeps this statement's text apart from the economy statement already
            // sent. Appending to the used builder would resend that statement in the same call.
            System.Text.StringBuilder sb1 = new System.Text.StringBuilder();



            // This list has the same DataField set as PivotEconomy plus DRICD10, with tooltips
            // worded for dental records. Editing a shared field in one block does not change the
            // other; both must be edited if they should stay alike.
            sb1.Append("UPDATE PivotGridReportSource \n");
            // This is the same table, column and root element as in the economy statement. Only
            // the ColumnParam list and the name in the WHERE clause differ.
            sb1.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            sb1.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            sb1.Append("    <CaptionName>Företagsnamn</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar företag som skapat journalrader</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb1.Append("    <CaptionName>Antal</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Datum</CaptionName> \n");
            // \t is the C# escape for a tab, so the stored document has a tab before this element
            // instead of four spaces. It sits between elements, so it is whitespace like the
            // spaces on the other lines.
            sb1.Append("\t<HeaderToolTip>Datum för journalregistrering</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            sb1.Append("    <DataType>Currency</DataType> \n");
            sb1.Append("    <CaptionName>Pris - barn/abonnemangspatient</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            // This opening tag and the DRICD10 one are indented by three spaces instead of two.
            // The difference lies only in the whitespace between elements.
            sb1.Append("   <ColumnParam DataField=\"DRDay\"> \n");
            sb1.Append("    <CaptionName>Dag</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Dag visat i siffror</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            // Among these four sources, DRICD10 appears only in the dental one.
            sb1.Append("   <ColumnParam DataField=\"DRICD10\"> \n");
            // Per its tooltip, this field shows the registered ICD-10 diagnoses and is separate
            // from the FK diagnosis code field. Its HeaderToolTip line is indented with a tab.
            sb1.Append("    <CaptionName>ICD10</CaptionName> \n");
            sb1.Append("\t<HeaderToolTip>Visar registrerade ICD10-diagnoser</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            sb1.Append("    <CaptionName>Veckodag</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar veckodag</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            sb1.Append("    <CaptionName>Klockslag</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Klockslag i hela timmar</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            sb1.Append("    <CaptionName>FK åtgärdskod</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Försäkringskassans åtgärdskod</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            sb1.Append("    <CaptionName>FK diagnoskod</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Försäkringskassans diagnoskod</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            sb1.Append("    <CaptionName>Fakturerat</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Fakturerat Ja/Nej - hämtas från S-kolumnen i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            sb1.Append("    <CaptionName>Månad - nr</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            sb1.Append("    <CaptionName>Månad - namn</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar månad</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            sb1.Append("    <CaptionName>Fördelning</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Fördelning vid betalning: Normal, Patient 100%, FK 100%, Förhöjd ersättning, Barntandvård</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            sb1.Append("    <DataType>Currency</DataType> \n");
            sb1.Append("    <CaptionName>Pris</CaptionName> \n");
            // Unlike the economy tooltip, this one gives no placement advice. It describes the
            // price of the created journal row.
            sb1.Append("    <HeaderToolTip>Pris på skapad journalrad</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            sb1.Append("    <CaptionName>Priskod</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Priskod på åtgärder i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            sb1.Append("    <CaptionName>Utskriftstext</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från förhandslagrade journaltexter</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            sb1.Append("    <CaptionName>Produktkod</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Produktkod på åtgärder i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            sb1.Append("    <CaptionName>Kvartal</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar kvartal</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            sb1.Append("    <DataType>Currency</DataType> \n");
            sb1.Append("    <CaptionName>FK referenspris</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Försäkringskassans referenspris för varje journalrad</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            sb1.Append("    <CaptionName>Tandyta</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Tandytor för åtgärder i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            sb1.Append("    <CaptionName>Tand</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Tänder med reg. åtgärder i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Behandlingsdatum</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Datum för reg behandling i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            sb1.Append("    <CaptionName>Behandlingsgrupp</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Registrerad behandlingsgrupp i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRType\"> \n");
            sb1.Append("    <CaptionName>Åtgärdstyp</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>U=Utfört D=Diagnos</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            sb1.Append("    <CaptionName>Vecka</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar veckonummer</HeaderToolTip> \n");
            sb1.Append("    <ValueToolTip>Veckonummer</ValueToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            sb1.Append("    <CaptionName>År</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Visar årtal</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb1.Append("    <CaptionName>Behandlare, för- och efternamn</CaptionName> \n");
            // The dental tooltips for EmployeeFullName and EmployeeNo both describe the person who
            // performed the treatment.
            sb1.Append("    <HeaderToolTip>Namn på person som utfört behandling</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb1.Append("    <CaptionName>Behandlarnummer</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Behandlarnummer på person som utfört behandling</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            sb1.Append("    <CaptionName>Patient - ålder vid journalföring</CaptionName> \n");
            // This tooltip describes the patient's age when the journal registration was made in
            // Opus. The economy wording for the same field differs but carries the same meaning.
            sb1.Append("    <HeaderToolTip>Patientens ålder när journalregistrering gjordes i Opus</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb1.Append("    <CaptionName>Patient - ort</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            sb1.Append("    <CaptionName>Patient - nuvarande ålder</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            sb1.Append("    <CaptionName>Patient - namn</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Patients för- och efternamn</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sb1.Append("    <CaptionName>Patientgrupp</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            sb1.Append("    <CaptionName>Patient - aktiv</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            sb1.Append("    <CaptionName>Patient - senast reg kariesrisk enl.KPTA</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            sb1.Append("    <CaptionName>Patient - senast reg allmänn risk enl. KPTA</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            sb1.Append("    <DataType>Currency</DataType> \n");
            sb1.Append("    <CaptionName>Patient - senast reg parodotitrisk enl. KPTA</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientLastSubscriptionRisk\"> \n");
            sb1.Append("    <CaptionName>Patient - senaste reg. abonnemangsrisk</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            sb1.Append("    <CaptionName>Patient - senast reg teknisk risk enl. KPTA</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb1.Append("    <CaptionName>Patient - postnummer</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Patient - reg.datum</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Patient - reg.datum avliden</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Datum då patienten markerades som Avliden i reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Patient - reg.datum flyttat</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb1.Append("    <DataType>Date</DataType> \n");
            sb1.Append("    <CaptionName>Patient - reg.datum slutat</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            sb1.Append("    <CaptionName>Pasient - Kön</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"RecordID\"> \n");
            sb1.Append("    <CaptionName>Patientnummer</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sb1.Append("    <CaptionName>Användarnamn, för- och efternamn</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Användare som skapade journalregistrering</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            sb1.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb1.Append("    <CaptionName>Användarnamn</CaptionName> \n");
            sb1.Append("    <HeaderToolTip>Användare som skapade journalregistrering</HeaderToolTip> \n");
            sb1.Append("    <Width>170</Width> \n");
            sb1.Append("  </ColumnParam> \n");
            // This closes the dental literal after 49 ColumnParam entries. The economy document
            // holds 48.
            sb1.Append("  </PivotGridColumnParam>' \n");
            // The statement text ends with this clause. No semicolon or second statement follows,
            // so the call below receives exactly one UPDATE.
            sb1.Append("WHERE  DataSourceName = 'PivotDental' ");

            // If this call throws, the economy update has already been sent, and the patient and
            // booking statements below are never built.
            this.MSSQLDM.ExecuteSQL(sb1.ToString());




            // Third builder, for the patient source. It starts empty, so only the patient
            // statement reaches ExecuteSQL.
            System.Text.StringBuilder sb2 = new System.Text.StringBuilder();


            // Count is the only DataField the patient document shares with the economy and dental
            // documents. It updates the same table and column as those two.
            sb2.Append("UPDATE PivotGridReportSource \n");
            sb2.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Fields in the patient source carry no "Patient" prefix, unlike the patient fields of
            // the other three sources. Most tooltips here point to the registration card
            // (reg.kortet).
            sb2.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
            sb2.Append("    <CaptionName>Kontonummer</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Address1\"> \n");
            sb2.Append("    <CaptionName>Adress 1</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Address2\"> \n");
            sb2.Append("    <CaptionName>Adress 2</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
            // BirthDate is the only entry in the patient document with a DataType element. Every
            // other field here is left untyped, ExaminationDate included.
            sb2.Append("    <DataType>Date</DataType> \n");
            sb2.Append("    <CaptionName>Födelsedatum</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"City\"> \n");
            sb2.Append("    <CaptionName>Ort</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Count\"> \n");
            sb2.Append("    <CaptionName>Antal</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Country\"> \n");
            sb2.Append("    <CaptionName>Land</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
            sb2.Append("    <CaptionName>Nuvarande ålder</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
            // The caption states that the personal identity number is shown with 10 digits.
            sb2.Append("    <CaptionName>Personnummer, 10 siffror</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Email\"> \n");
            sb2.Append("    <CaptionName>E-post</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"EUCertificateNo\"> \n");
            sb2.Append("    <CaptionName>EU-certifikatnummer</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            // This entry carries no DataType, unlike the other date fields in this step.
            sb2.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
            sb2.Append("    <CaptionName>Datum, senaste undersökning</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Patientens senaste undersökning</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Fax\"> \n");
            sb2.Append("    <CaptionName>Fax</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"FirstName\"> \n");
            sb2.Append("    <CaptionName>Förnamn</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
            sb2.Append("    <CaptionName>Patientgrupp</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Home\"> \n");
            // By their captions, Home, Work and Mobile hold phone numbers for home, work and
            // mobile. Fax is the fourth contact-number field in this block.
            sb2.Append("    <CaptionName>Tel.nr, hem</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
            // The patient block's risk captions match the economy ones without the "Patient - "
            // prefix and start with a capital letter. The subscription risk caption reads "Senaste
            // reg" here.
            sb2.Append("    <CaptionName>Senast reg kariesrisk enl.KPTA</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
            sb2.Append("    <CaptionName>Senast reg allmänn risk enl. KPTA</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"LastName\"> \n");
            sb2.Append("    <CaptionName>Efternamn</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            // This opening tag is indented by four spaces instead of two, so only the whitespace
            // between elements changes.
            sb2.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
            sb2.Append("    <CaptionName>Senast reg parodotitrisk enl. KPTA</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"LastSubscriptionRisk\"> \n");
            sb2.Append("    <CaptionName>Senaste reg abonnemangsrisk</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
            sb2.Append("    <CaptionName>Senast reg teknisk risk enl. KPTA</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Mobile\"> \n");
            sb2.Append("    <CaptionName>Mobilnr</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
            sb2.Append("    <CaptionName>Kommunkod</CaptionName> \n");
            // Per its tooltip, the municipality code is read from the registration card and is
            // based on the postal code.
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet. Baseras på postnummer</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Notes\"> \n");
            sb2.Append("    <CaptionName>Anteckningar</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"PassportNo\"> \n");
            sb2.Append("    <CaptionName>Passnummer</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
            sb2.Append("    <CaptionName>Postnummer</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Profession\"> \n");
            sb2.Append("    <CaptionName>Arbetsplats</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Sex\"> \n");
            sb2.Append("    <CaptionName>Kön</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Title\"> \n");
            sb2.Append("    <CaptionName>Titel</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            sb2.Append("  <ColumnParam DataField=\"Work\"> \n");
            sb2.Append("    <CaptionName>Tel.nr, arbete</CaptionName> \n");
            sb2.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb2.Append("    <Width>170</Width> \n");
            sb2.Append("  </ColumnParam> \n");
            // This closes the patient literal after 31 ColumnParam entries, none of which has a
            // ValueToolTip.
            sb2.Append("  </PivotGridColumnParam>' \n");
            // Only the row named PivotPatient receives the patient XML. The economy and dental
            // rows written above are not touched by this statement.
            sb2.Append("WHERE  DataSourceName = 'PivotPatient' ");

            // If this call throws, the economy and dental updates have already been sent, and the
            // booking statement is never built.
            this.MSSQLDM.ExecuteSQL(sb2.ToString());

            // Fourth builder, for the booking source. It starts empty, like the other three.
            System.Text.StringBuilder sb3 = new System.Text.StringBuilder();

            // The booking document shares twelve DataFields with the economy document:
            // EmployeeFullName, EmployeeNo, PatientCity, PatientFullName, PatientHealthGroup,
            // PatientPostalCode, the four PatientReg…Date fields, UserFullName and Username.
            sb3.Append("UPDATE PivotGridReportSource \n");
            sb3.Append("SET    ColumnMappingXML = '<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // In the booking source the active flag is named PatientActive, while the economy and
            // dental sources use PatientIsActive. Each block uses the field names of its own
            // source.
            sb3.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
            // ArrivedDate is typed Date. Per its tooltip, it records when the patient was marked
            // as arrived in the booking book.
            sb3.Append("    <DataType>Date</DataType> \n");
            sb3.Append("    <CaptionName>Anlänt - datum</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum och tid då pat. markerades som anländ i tidboken</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // Per its tooltip, this is the number of minutes the patient arrived before the booked
            // time. For example, a booking at 10:00 with arrival at 09:52 gives 8.
            sb3.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
            sb3.Append("    <CaptionName>Anlänt - antal minuter före start</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Antal minuter före avsatt tid</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
            sb3.Append("    <CaptionName>Bokning - summa i journalen</CaptionName> \n");
            // BookingAmountInDentalRecord, BookingDuration and NoOfVisits have tooltips that
            // recommend the data area. The first two also set a ValueToolTip naming the unit:
            // kronor and minutes.
            sb3.Append("    <HeaderToolTip>Summa av skapade journalrader/bokning. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            sb3.Append("    <ValueToolTip>Journalrader/bokning, summa i kronor</ValueToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
            sb3.Append("    <CaptionName>Bokning - kategori</CaptionName> \n");
            // Per its tooltip, the category is the treatment category noted in the booking.
            sb3.Append("    <HeaderToolTip>Behandlingskategori noterad i bokning</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // By the tooltips, BookingDateDayOfWeek shows the day as a number and BookingDayName
            // shows the weekday's name.
            sb3.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
            sb3.Append("    <CaptionName>Bokning - dag</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Visar dagar i siffror</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
            sb3.Append("    <CaptionName>Bokning - veckodag</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Visar veckodagarna</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
            sb3.Append("    <CaptionName>Bokning - månad</CaptionName> \n");
            // The booking date-part fields reuse the tooltips of the DR date-part fields in the
            // other blocks: "Visar månadsnummer", "Visar kvartal" and "Visar årtal".
            sb3.Append("    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
            sb3.Append("    <CaptionName>Bokning - kvartal</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Visar kvartal</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
            sb3.Append("    <CaptionName>Bokning - år</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Visar årtal</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
            sb3.Append("    <CaptionName>Bokning - varaktighet</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Längd på bokning i minuter. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            sb3.Append("    <ValueToolTip>Antal minuter</ValueToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
            sb3.Append("    <DataType>Datetime</DataType> \n");
            sb3.Append("    <CaptionName>Bokning - sluttid</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum och klockslag för bokningens sluttid</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // BookingID carries only a caption and a width, with no tooltip elements.
            sb3.Append("  <ColumnParam DataField=\"BookingID\"> \n");
            sb3.Append("    <CaptionName>Bokning - ID</CaptionName> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
            sb3.Append("    <CaptionName>Bokning - månad, namn</CaptionName> \n");
            // This tooltip is the plural "Visar månader". DRMonthName in the economy and dental
            // blocks uses "Visar månad".
            sb3.Append("    <HeaderToolTip>Visar månader</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n");
            // This line and the next are indented with tabs instead of spaces. Both are whitespace
            // between elements in the stored XML.
            sb3.Append("\t<DataType>Date</DataType> \n");
            sb3.Append("\t<CaptionName>Bokning - datum</CaptionName> \n");
            // Per their tooltips, BookingRegDate is the date the booking was created, while
            // BookingStart and BookingEnd are the booked start and end times.
            sb3.Append("    <HeaderToolTip>Datum då bokningen skapades</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
            sb3.Append("    <CaptionName>Bokning - resursnamn</CaptionName> \n");
            // Per its tooltip, the resource name is the booked resource.
            sb3.Append("    <HeaderToolTip>Bokad resurs</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
            // BookingStart and BookingEnd are the only entries typed Datetime in this step. Their
            // tooltips describe both the date and the clock time.
            sb3.Append("    <DataType>Datetime</DataType> \n");
            sb3.Append("    <CaptionName>Bokning - starttid</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum och klockslag för bokningens start</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"BookingWeek\"> \n");
            sb3.Append("    <CaptionName>Bokning - vecka</CaptionName> \n");
            // BookingWeek's HeaderToolTip is "Veckonummer". DRWeek uses that same text as its
            // ValueToolTip and has "Visar veckonummer" as its HeaderToolTip.
            sb3.Append("    <HeaderToolTip>Veckonummer</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            sb3.Append("    <CaptionName>Behandlare, för- och efternamn</CaptionName> \n");
            // The booking tooltip describes the booked practitioner. The dental block describes
            // the person who performed the treatment.
            sb3.Append("    <HeaderToolTip>Bokad behandlare</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            sb3.Append("    <CaptionName>Behandlarnummer</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Hämtas från behandlares registerkort</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
            sb3.Append("    <CaptionName>Antal besök</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Antal besök i tidboken. Rekommenderad för Dataarea.</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
            sb3.Append("    <CaptionName>Patient - aktiv</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            sb3.Append("    <CaptionName>Patient - ort</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            // This caption is "Patient - för- och efternamn" with a registration-card tooltip. The
            // economy and dental blocks use "Patient - namn" with the tooltip "Patients för- och
            // efternamn".
            sb3.Append("    <CaptionName>Patient - för- och efternamn</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            sb3.Append("    <CaptionName>Patientgrupp</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            sb3.Append("    <CaptionName>Patient - postnummer</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            sb3.Append("    <DataType>Date</DataType> \n");
            // The booking caption spells out "registreringsdatum". The economy and dental blocks
            // use "reg.datum" for PatientRegDate.
            sb3.Append("    <CaptionName>Patient - registreringsdatum</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            sb3.Append("    <DataType>Date</DataType> \n");
            sb3.Append("    <CaptionName>Patient - reg.datum avliden</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum då patienten markerades som avliden i reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            sb3.Append("    <DataType>Date</DataType> \n");
            sb3.Append("    <CaptionName>Patient - reg.datum flyttat</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            sb3.Append("    <DataType>Date</DataType> \n");
            sb3.Append("    <CaptionName>Patient - reg.datum slutat</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // Per its tooltip, SMSReminder reflects the SMS marking on the registration card.
            sb3.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
            sb3.Append("    <CaptionName>SMSpåminnelse</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Markering för SMS i reg.kortet</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // In the booking source, UserFullName and Username refer to the user who created the
            // booking. The dental source uses the same fields for the creator of the record entry.
            sb3.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            sb3.Append("    <CaptionName>Användarnamn, för- och efternamn</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Användare som skapade bokningen</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            sb3.Append("  <ColumnParam DataField=\"Username\"> \n");
            sb3.Append("    <CaptionName>Användarnamn</CaptionName> \n");
            sb3.Append("    <HeaderToolTip>Användare som skapade bokningen</HeaderToolTip> \n");
            sb3.Append("    <Width>170</Width> \n");
            sb3.Append("  </ColumnParam> \n");
            // This closes the booking literal after 32 ColumnParam entries. Unlike the economy and
            // dental documents, it has no BusinessName or RecordID entry.
            sb3.Append("  </PivotGridColumnParam>' \n");
            // Only the row named PivotBooking receives the booking XML. As in the other blocks,
            // the clause ends the statement text.
            sb3.Append("WHERE  DataSourceName = 'PivotBooking' ");

            // This is the last statement of the step. The method does not look at any result of
            // the four ExecuteSQL calls, so it does not check how many rows each update changed.
            this.MSSQLDM.ExecuteSQL(sb3.ToString());
        }
    }
}
