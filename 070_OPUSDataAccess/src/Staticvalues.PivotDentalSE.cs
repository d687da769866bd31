/*
 * Produces a fixed XML document that configures the columns of a pivot grid. For each data field
 * it gives a Swedish caption, a header tooltip, a width and, on some fields, a data type. The
 * single static method takes no input and keeps no state, so every call yields the same text. That
 * text is built fresh from one verbatim literal whose line endings are turned into bare line feeds
 * before it is returned. Callers receive the XML as a plain string and must parse it themselves,
 * since nothing here checks that it is well formed.
 */
#region Using directives

using System;
using System.Data.SqlClient;

#endregion

namespace OPUS.DataAccess
{
    internal partial class Staticvalues
    {
        /// <summary>
        /// Returns the column-parameter XML. The root element carries a Version and a ParamType
        /// attribute, and each ColumnParam entry is identified by its DataField attribute. Every
        /// entry sets CaptionName, HeaderToolTip and a Width of 170. A DataType of Date or Currency
        /// appears only on some entries, and only DRWeek adds a ValueToolTip. Whatever reads this
        /// XML must therefore treat DataType and ValueToolTip as optional elements.
        /// </summary>
        public static string PivotDental_SE()
        {
            // A builder is created on each call, so callers never share a buffer and one call
            // cannot see another's text. It receives a single Append, so it only wraps the
            // literal. Adding or changing columns means editing the literal itself.
            System.Text.StringBuilder strbldr = new System.Text.StringBuilder();
            // The verbatim literal spans many source lines, so its embedded line breaks follow
            // whatever endings the source file was saved with. Replace turns each CRLF pair into a
            // lone LF, so the returned text is the same whether the file holds Windows or Unix
            // endings. For example, the two characters \r\n after the root tag's closing angle
            // bracket become one \n. Inside the literal, doubled quotes produce single quote
            // characters in the XML. The mixed tabs, spaces and trailing spaces are kept as
            // whitespace between elements. A new column is added by copying a ColumnParam block
            // and giving it a new DataField.
            strbldr.Append(@"<PivotGridColumnParam Version=""1.0"" ParamType=""1""> 
  <ColumnParam DataField=""AddressProtection""> 
    <CaptionName>Adressblock</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""BusinessName""> 
    <CaptionName>Företagsnamn</CaptionName> 
    <HeaderToolTip>Visar företag som skapat journalrader</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""Count""> 
    <CaptionName>Antal</CaptionName> 
    <HeaderToolTip>Visar antal och summa av fält i dataarean</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Datum</CaptionName> 
	<HeaderToolTip>Datum för journalregistrering</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRChildrenOrSubscriptionPrice""> 
    <DataType>Currency</DataType> 
    <CaptionName>Pris - barn/abonnemangspatient</CaptionName> 
    <HeaderToolTip>Pris barn eller abonnemangspat. skulle betalat som vanlig patient</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
   <ColumnParam DataField=""DRDay""> 
    <CaptionName>Dag</CaptionName> 
    <HeaderToolTip>Dag visat i siffror</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
   <ColumnParam DataField=""DRICD10""> 
    <CaptionName>ICD10</CaptionName> 
	<HeaderToolTip>Visar registrerade ICD10-diagnoser</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRDayName""> 
    <CaptionName>Veckodag</CaptionName> 
    <HeaderToolTip>Visar veckodag</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRHour""> 
    <CaptionName>Klockslag</CaptionName> 
    <HeaderToolTip>Klockslag i hela timmar</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRInsuranceCode""> 
    <CaptionName>FK åtgärdskod</CaptionName> 
    <HeaderToolTip>Försäkringskassans åtgärdskod</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRInsuranceDiagnosisCode""> 
    <CaptionName>FK diagnoskod</CaptionName> 
    <HeaderToolTip>Försäkringskassans diagnoskod</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRInvoiced""> 
    <CaptionName>Fakturerat</CaptionName> 
    <HeaderToolTip>Fakturerat Ja/Nej - hämtas från S-kolumnen i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRMonth""> 
    <CaptionName>Månad - nr</CaptionName> 
    <HeaderToolTip>Visar månadsnummer</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRMonthName""> 
    <CaptionName>Månad - namn</CaptionName> 
    <HeaderToolTip>Visar månad</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRPaymentType""> 
    <CaptionName>Fördelning</CaptionName> 
    <HeaderToolTip>Fördelning vid betalning: Normal, Patient 100%, FK 100%, Förhöjd ersättning, Barntandvård</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRPrice""> 
    <DataType>Currency</DataType> 
    <CaptionName>Pris</CaptionName> 
    <HeaderToolTip>Pris på skapad journalrad</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRPriceCode""> 
    <CaptionName>Priskod</CaptionName> 
    <HeaderToolTip>Priskod på åtgärder i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRPrintoutText""> 
    <CaptionName>Utskriftstext</CaptionName> 
    <HeaderToolTip>Hämtas från förhandslagrade journaltexter</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRProductCode""> 
    <CaptionName>Produktkod</CaptionName> 
    <HeaderToolTip>Produktkod på åtgärder i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRQuarter""> 
    <CaptionName>Kvartal</CaptionName> 
    <HeaderToolTip>Visar kvartal</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRRefPrice""> 
    <DataType>Currency</DataType> 
    <CaptionName>FK referenspris</CaptionName> 
    <HeaderToolTip>Försäkringskassans referenspris för varje journalrad</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRSurface""> 
    <CaptionName>Tandyta</CaptionName> 
    <HeaderToolTip>Tandytor för åtgärder i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRTooth""> 
    <CaptionName>Tand</CaptionName> 
    <HeaderToolTip>Tänder med reg. åtgärder i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRTreatmentDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Behandlingsdatum</CaptionName> 
    <HeaderToolTip>Datum för reg behandling i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRTreatmentGroup""> 
    <CaptionName>Behandlingsgrupp</CaptionName> 
    <HeaderToolTip>Registrerad behandlingsgrupp i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRType""> 
    <CaptionName>Åtgärdstyp</CaptionName> 
    <HeaderToolTip>U=Utfört D=Diagnos</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRWeek""> 
    <CaptionName>Vecka</CaptionName> 
    <HeaderToolTip>Visar veckonummer</HeaderToolTip> 
    <ValueToolTip>Veckonummer</ValueToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""DRYear""> 
    <CaptionName>År</CaptionName> 
    <HeaderToolTip>Visar årtal</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""EmployeeFullName""> 
    <CaptionName>Behandlare, för- och efternamn</CaptionName> 
    <HeaderToolTip>Namn på person som utfört behandling</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""EmployeeNo""> 
    <CaptionName>Behandlarnummer</CaptionName> 
    <HeaderToolTip>Behandlarnummer på person som utfört behandling</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientAgeAtDRDate""> 
    <CaptionName>Patient - ålder vid journalföring</CaptionName> 
    <HeaderToolTip>Patientens ålder när journalregistrering gjordes i Opus</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientCity""> 
    <CaptionName>Patient - ort</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientCurrentAge""> 
    <CaptionName>Patient - nuvarande ålder</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientFullName""> 
    <CaptionName>Patient - namn</CaptionName> 
    <HeaderToolTip>Patients för- och efternamn</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientHealthGroup""> 
    <CaptionName>Patientgrupp</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientIsActive""> 
    <CaptionName>Patient - aktiv</CaptionName> 
    <HeaderToolTip>Patient markerad som aktiv i reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastCariesRisk""> 
    <CaptionName>Patient - senast reg kariesrisk enl.KPTA</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastGeneralRisk""> 
    <CaptionName>Patient - senast reg allmänn risk enl. KPTA</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastParodontitisRisk""> 
    <DataType>Currency</DataType> 
    <CaptionName>Patient - senast reg parodotitrisk enl. KPTA</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastSubscriptionRisk""> 
    <CaptionName>Patient - senaste reg. abonnemangsrisk</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastTechnicalRisk""> 
    <CaptionName>Patient - senast reg teknisk risk enl. KPTA</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientLastRisk""> 
    <CaptionName>Patient - risk</CaptionName> 
    <HeaderToolTip>Hämtas från Tandhälsa i journalen</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientPostalCode""> 
    <CaptionName>Patient - postnummer</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientRegDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Patient - reg.datum</CaptionName> 
    <HeaderToolTip>Datum då patienten registrerades i Opus</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientRegDeceasedDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Patient - reg.datum avliden</CaptionName> 
    <HeaderToolTip>Datum då patienten markerades som Avliden i reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientRegMovedDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Patient - reg.datum flyttat</CaptionName> 
    <HeaderToolTip>Datum då patienten markerades som Flyttat i reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientRegQuittedDate""> 
    <DataType>Date</DataType> 
    <CaptionName>Patient - reg.datum slutat</CaptionName> 
    <HeaderToolTip>Datum då patienten markerades som Slutat i reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""PatientSex""> 
    <CaptionName>Pasient - Kön</CaptionName> 
    <HeaderToolTip>Hämtas från reg.kortet</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""UserFullName""> 
    <CaptionName>Användarnamn, för- och efternamn</CaptionName> 
    <HeaderToolTip>Användare som skapade journalregistrering</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
  <ColumnParam DataField=""Username""> 
    <CaptionName>Användarnamn</CaptionName> 
    <HeaderToolTip>Användare som skapade journalregistrering</HeaderToolTip> 
    <Width>170</Width> 
  </ColumnParam> 
</PivotGridColumnParam> 
".Replace("\r\n", "\n"));
            // ToString produces a new string that the caller receives. The text ends with a space
            // and a line feed after the closing root tag, because the literal's last line is
            // followed by its closing quote on the next source line.
            return strbldr.ToString();
        }
    }
}
