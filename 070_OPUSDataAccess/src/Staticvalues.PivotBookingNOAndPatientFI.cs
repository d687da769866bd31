/*
 * Builds two fixed XML documents that describe the columns of a pivot grid: one for booking data
 * with Norwegian captions and one for patient data with mostly Finnish captions. Each method
 * creates its own StringBuilder, appends a fixed sequence of lines and returns the finished text,
 * so the two methods share no state and calls are independent. Both documents use the same layout:
 * a PivotGridColumnParam root with Version and ParamType attributes, then one ColumnParam per data
 * field holding a caption, an optional data type, an optional tooltip and a width. The methods
 * take no input, so the result never varies at run time, and changing a column means editing the
 * literal lines.
 */
namespace OPUS.DataAccess
{
internal partial class Staticvalues
{
/// <summary>
/// Returns the column description for booking rows. Each ColumnParam names its field in the
/// DataField attribute and carries a CaptionName and a Width, and most also carry a HeaderToolTip.
/// The columns that have a DataType element use Date or Datetime. The result is a plain string with
/// no XML declaration, so the encoding of the non-ASCII letters in the captions is decided by
/// whatever later turns the string into bytes.
/// </summary>
public static string PivotBooking_NO()
{
        // A new builder on each call keeps calls independent. The closing root tag is appended
        // last, so the text is only well-formed once every append has run.
        System.Text.StringBuilder objSB = new System.Text.StringBuilder();
    // Root element, whose Version and ParamType values are written exactly as given here; every
    // column below sits inside it. Each appended line ends in a space and a newline placed after a
    // tag, so that whitespace falls between elements rather than inside any caption or tooltip
    // text.
    objSB.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
    // Every column follows the same pattern: an opening ColumnParam with the DataField attribute,
    // its child elements, then the closing tag. Each opening tag must be closed before the next
    // column starts, or the whole string stops being well-formed XML.
    objSB.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
    objSB.Append("    <CaptionName>Adressesperre</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
    // DataType, where present, is placed before CaptionName.
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Ankomstdato</CaptionName> \n");
    // The space at the start of this tooltip lies inside the element, so it is part of the tooltip
    // text. Text values go in unescaped, which works because none of them contains an ampersand or
    // an angle bracket. A new caption or tooltip with such a character must be written as an
    // entity such as &amp; or the document will not parse.
    objSB.Append("    <HeaderToolTip> Dato da pas ble reg. ankommet i Opus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
    objSB.Append("    <CaptionName>Ankomst - antall min før time</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Antall min før oppsatt tid</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - antall i journalen</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Sum av lagte behandlingslinjer/timerregistreringer</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - behandlingskategori</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Behandlingskategori skrevet i timeregistreringen</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Dag</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis dager i tall</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Ukedag</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis ukedager</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Måned</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis Månedsnr</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
    objSB.Append("    <CaptionName>Timerregistrering - kvartal</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis kvartal</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
    objSB.Append("    <CaptionName>Timerregistrering - år</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis Årstall</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Varighet</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Vis varighet i minutter</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
    objSB.Append("    <DataType>Datetime</DataType> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Slutttid</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato og klokkeslett for timens slutttid</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // This column has no HeaderToolTip element, and neither do BookingMonthName, UserFullName and
    // Username. Any reader of this XML therefore meets ColumnParam entries both with and without a
    // tooltip.
    objSB.Append("  <ColumnParam DataField=\"BookingID\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - ID</CaptionName> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Måned, navn</CaptionName> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n");
    // These two lines indent with a tab instead of spaces. The indentation is whitespace between
    // elements, so it does not change the parsed structure.
    objSB.Append("\t<DataType>Date</DataType> \n");
    objSB.Append("\t<CaptionName>Timeregistrering - Dato</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato for timeregistrering</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Ressursnavn</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Regsistrert i ressurs</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
    objSB.Append("    <DataType>Datetime</DataType> \n");
    objSB.Append("    <CaptionName>Timerregistrering - Starttid</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato og klokkeslett for timens begynnelse</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"BookingWeek\"> \n");
    objSB.Append("    <CaptionName>Timeregistrering - Uke</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Timeregistrering - Ukenr</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
    objSB.Append("    <CaptionName>Behandler navn</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Navn på den som utførte behandlingen</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
    objSB.Append("    <CaptionName>Behandler nr</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra behandlers reg.kort</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
    objSB.Append("    <CaptionName>Antall besøk</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Antall besøk i timeboken, anbefales til dataområdet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
    objSB.Append("    <CaptionName>Aktiv pasient</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
    objSB.Append("    <CaptionName>Pasient - poststed</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
    objSB.Append("    <CaptionName>Pasient - for- og etternavn</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
    objSB.Append("    <CaptionName>Pasientgruppe</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
    objSB.Append("    <CaptionName>Pasient - postnr</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Hentes fra reg. kortet</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Pasient - reg dato</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato pasient ble reg i Opus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Pasient - dødsdato</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato da pas ble reg død i Opus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Pasient - flyttet dato</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato pas ble reg flyttet i Opus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Pasient - sluttet dato</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Dato da pasienten ble reg. sluttet i Opus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
    objSB.Append("    <CaptionName>SMS påminnelse</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Ønsker SMS i reg. kort</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
    objSB.Append("    <CaptionName>Brukers for- og etternavn</CaptionName> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Username\"> \n");
    objSB.Append("    <CaptionName>Bruker</CaptionName> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // BookingStatus is appended after the otherwise mostly alphabetical block, and BookingDayName
    // also sits out of name order just after BookingDateDayOfWeek. Columns therefore appear in the
    // string in append order, not sorted by DataField, which matters when locating an entry or
    // choosing where to insert a new one.
    objSB.Append("  <ColumnParam DataField=\"BookingStatus\"> \n");
    objSB.Append("    <CaptionName>Timerregistrering - Status</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Status for timen</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // Closing root tag. It must stay the final append so that every ColumnParam above is enclosed
    // in a single root element.
    objSB.Append("</PivotGridColumnParam> \n");
        // ToString produces the finished document from the builder. Each call returns a new string
        // with identical content.
        return objSB.ToString();
    }
    /// <summary>
    /// Returns the column description for patient rows, built the same way as the booking version.
    /// Its DataField names are plain patient attributes such as City, PostalCode and HealthGroup,
    /// where the booking version uses PatientCity, PatientPostalCode and PatientHealthGroup. An
    /// entry therefore cannot be moved between the two documents without renaming its field.
    /// </summary>
    public static string PivotPatient_FI()
{
        // As in the booking method, a local builder is created on each call and nothing is cached
        // between calls.
        System.Text.StringBuilder objSB = new System.Text.StringBuilder();
    // Same root element and attribute values as the booking document, so the two strings share one
    // format and differ only in their ColumnParam entries.
    objSB.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
    objSB.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
    objSB.Append("    <CaptionName>Address block</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // Every ColumnParam in both methods has a Width of 170. Each column states its own width, so
    // changing one column means editing only its Width line.
    objSB.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
    objSB.Append("    <CaptionName>Tilinumero</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Address1\"> \n");
    objSB.Append("    <CaptionName>Osoite 1</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Address2\"> \n");
    objSB.Append("    <CaptionName>Osoite 2</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // BirthDate is the only column in this method with a DataType element, placed before
    // CaptionName as in the booking document. Every other patient column has no type element.
    objSB.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
    objSB.Append("    <DataType>Date</DataType> \n");
    objSB.Append("    <CaptionName>Syntymäpäivä</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"City\"> \n");
    objSB.Append("    <CaptionName>Kaupunki</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // Count has its own tooltip text, unlike the neighbouring register fields, which all repeat
    // one shared tooltip string.
    objSB.Append("  <ColumnParam DataField=\"Count\"> \n");
    objSB.Append("    <CaptionName>Määrä</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Näyttää kenttien lukumäärän ja summan data-alueella</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Country\"> \n");
    objSB.Append("    <CaptionName>Maa</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
    objSB.Append("    <CaptionName>Potilas - tämänhetkinen ikä</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
    objSB.Append("    <CaptionName>Henkilötunnus, 10 numeroa</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Email\"> \n");
    objSB.Append("    <CaptionName>S-posti</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"EUCertificateNo\"> \n");
    objSB.Append("    <CaptionName>EU-sertifikaattinro</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // ExaminationDate is one of the few columns whose tooltip differs from the shared
    // register-card text.
    objSB.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
    objSB.Append("    <CaptionName>Pvm, viimeisin tarkastus</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Potilaan viimeisin tarkastus</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Fax\"> \n");
    objSB.Append("    <CaptionName>Faksi</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"FirstName\"> \n");
    objSB.Append("    <CaptionName>Etunimi</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
    objSB.Append("    <CaptionName>Potilasryhmä</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Home\"> \n");
    objSB.Append("    <CaptionName>Kotipuh.</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // LastCariesRisk and the other three Last*Risk columns share a tooltip that differs from the
    // one repeated on the register fields. LastName sits between them because the DataField names
    // run in name order here.
    objSB.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
    objSB.Append("    <CaptionName>Potilas - viimeisin rekisteröity kariesriski</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
    objSB.Append("    <CaptionName>Potilas - viimeisin rekisteröity yleisriski</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"LastName\"> \n");
    objSB.Append("    <CaptionName>Sukunimi</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // This opening tag is indented two spaces deeper than its siblings. The extra whitespace lies
    // outside any element text and leaves the structure unchanged.
    objSB.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
    objSB.Append("    <CaptionName>Potilas - viimeisin rekisteröity parodontiittiriski</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
    objSB.Append("    <CaptionName>Potilas - viimeisin rekisteröity tekninen riski</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan sairaskertomuksen Hammasterveyskortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Mobile\"> \n");
    objSB.Append("    <CaptionName>Matkapuh.</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
    objSB.Append("    <CaptionName>Kuntakoodi</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Notes\"> \n");
    objSB.Append("    <CaptionName>Muistiinpanot</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
    objSB.Append("    <CaptionName>Postinumero</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Profession\"> \n");
    objSB.Append("    <CaptionName>Työpaikka</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Sex\"> \n");
    objSB.Append("    <CaptionName>Potilaan sukupuoli</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Title\"> \n");
    objSB.Append("    <CaptionName>Arvo</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    objSB.Append("  <ColumnParam DataField=\"Work\"> \n");
    objSB.Append("    <CaptionName>Phone, work</CaptionName> \n");
    objSB.Append("    <HeaderToolTip>Haetaan rekisterikortilta</HeaderToolTip> \n");
    objSB.Append("    <Width>170</Width> \n");
    objSB.Append("  </ColumnParam> \n");
    // Closing root tag, appended last so that every ColumnParam above is enclosed.
    objSB.Append("</PivotGridColumnParam> \n");
        // Returns the finished text. Callers that need the document more than once get a new
        // string with the same content on every call.
        return objSB.ToString();
    }
}
}
