/*
 * Two static methods build XML text that sets up pivot grid columns: one for a patient list and
 * one for an economy list of dental-record entries. Each method fills its own new StringBuilder,
 * appends a fixed sequence of XML fragments and returns the result, so the methods share no state
 * and can be called in any order and any number of times. The output has one PivotGridColumnParam
 * root with a ColumnParam element per data field, and each of those gives a caption, a header
 * tooltip, a width and sometimes a data type. Nothing in the text depends on input or runtime
 * values.
 */
using System.Windows.Forms;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    partial class Staticvalues
    {
        /// <summary>
        /// Returns the English column setup for the patient pivot grid. Each call rebuilds the same
        /// string from literals, so two calls give equal strings but never the same instance. No
        /// argument, field or culture setting is read. Any change to a caption, tooltip, width or
        /// data type is made by editing the literal lines below, and whatever reads the string sees
        /// the change on its next call.
        /// </summary>
        public static string PivotPatient_EN() 
        {
            // A local builder keeps each call independent. Nothing is cached between calls, so a
            // caller that changes the returned string does not affect later calls.
            System.Text.StringBuilder PivotXMLParam = new System.Text.StringBuilder();
            // Opens the root element; its closing tag is the last Append in this method. Both
            // methods write the same Version and ParamType values here, so code reading either
            // string cannot tell the two lists apart by the root alone. The attribute quotes are
            // C# escaped quotes and reach the XML as plain double quotes.
            PivotXMLParam.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Every column entry follows this shape: an opening ColumnParam tag with the DataField
            // attribute, then CaptionName, HeaderToolTip and Width, then the closing tag. Some
            // entries also have a DataType element before CaptionName. DataField is the only
            // identifier in an entry, so it is what links an entry to a field, while the other
            // elements are display text or layout values.
            PivotXMLParam.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            // Caption text sits directly between the tags, and the trailing space and newline come
            // after the closing tag. The caption value itself therefore carries no padding.
            // StringBuilder.Append does no XML escaping, so a new caption or tooltip containing an
            // ampersand or an angle bracket has to be written as an entity here by hand.
            PivotXMLParam.Append("    <CaptionName>Address block</CaptionName> \n");
            // Most entries in this list use this same tooltip text. An entry needs its own Append
            // line to differ, as the Count, ExaminationDate and risk entries do.
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            // Every entry in both methods writes the same Width value. A change of width for one
            // column means editing only that entry's Width line, and a change for all columns
            // means editing every one of them.
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"AccountNumber\"> \n");
            PivotXMLParam.Append("    <CaptionName>Account number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Address1 and Address2 are separate fields with separate entries. Each one can be
            // captioned or sized on its own without affecting the other.
            PivotXMLParam.Append("  <ColumnParam DataField=\"Address1\"> \n");
            PivotXMLParam.Append("    <CaptionName>Address 1</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Address2\"> \n");
            PivotXMLParam.Append("    <CaptionName>Address 2</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"BirthDate\"> \n");
            PivotXMLParam.Append("    <CaptionName>Birth date</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"City\"> \n");
            PivotXMLParam.Append("    <CaptionName>City</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Count is the one entry in this list whose tooltip speaks of the data area rather
            // than a source in the patient record. The economy method writes a Count entry with
            // the same DataField and caption, so a wording change meant for both lists has to be
            // made in both places.
            PivotXMLParam.Append("  <ColumnParam DataField=\"Count\"> \n");
            PivotXMLParam.Append("    <CaptionName>Count</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Count and sum of fields in data area</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Country\"> \n");
            PivotXMLParam.Append("    <CaptionName>Country</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"CurrentAge\"> \n");
            PivotXMLParam.Append("    <CaptionName>Current age</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The DataField name and the caption differ here. The XML is matched on DataField, so
            // only the caption text can be reworded without touching whatever supplies the data
            // for this field.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DisplayedPersonalNo\"> \n");
            PivotXMLParam.Append("    <CaptionName>Social security number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Email\"> \n");
            PivotXMLParam.Append("    <CaptionName>Email</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"EUCertificateNo\"> \n");
            PivotXMLParam.Append("    <CaptionName>EU certificate number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // This is the only entry in this method with a DataType element. The other fields
            // carry no type hint in this XML.
            PivotXMLParam.Append("  <ColumnParam DataField=\"ExaminationDate\"> \n");
            // DataType is written before CaptionName, and the entries in the economy method that
            // have one use the same placement. A new typed column should follow the same element
            // order so that all entries keep one shape.
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Date, last examination</CaptionName> \n");
            // The tooltip uses an acute accent character, not an ASCII apostrophe. It passes
            // through as an ordinary string character, and the encoding in which it is finally
            // written depends on whoever serializes or displays the string.
            PivotXMLParam.Append("    <HeaderToolTip>Patient´s last examination</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Fax\"> \n");
            PivotXMLParam.Append("    <CaptionName>Fax</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // FirstName and LastName are separate entries, with LastName further down the list. No
            // combined name field appears in this method, unlike the full-name fields in the
            // economy method.
            PivotXMLParam.Append("  <ColumnParam DataField=\"FirstName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Firstname</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"HealthGroup\"> \n");
            PivotXMLParam.Append("    <CaptionName>Health group</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Home\"> \n");
            PivotXMLParam.Append("    <CaptionName>Phone, home</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // This and the following risk entries share one tooltip naming oral health data as
            // their source. They are written as separate entries, each with its own DataField.
            PivotXMLParam.Append("  <ColumnParam DataField=\"LastCariesRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Last reg caries risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"LastGeneralRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Last reg general risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"LastName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Lastname</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The extra leading spaces on this line are whitespace between elements only. They do
            // not change the element, its attribute or its children.
            PivotXMLParam.Append("    <ColumnParam DataField=\"LastParodontitisRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Last reg parodontitis risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"LastSubscriptionRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Last reg subscription risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"LastTechnicalRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Last reg technical risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Mobile\"> \n");
            PivotXMLParam.Append("    <CaptionName>Phone, mobile</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The caption is display text only. Editing it changes nothing about how the entry is
            // matched, which depends on DataField.
            PivotXMLParam.Append("  <ColumnParam DataField=\"MunicipalityCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Municipatily code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Notes\"> \n");
            PivotXMLParam.Append("    <CaptionName>Notes</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PassportNo\"> \n");
            PivotXMLParam.Append("    <CaptionName>Passport number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PostalCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Postal code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Profession\"> \n");
            PivotXMLParam.Append("    <CaptionName>Profession</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Sex here and PatientSex in the economy method carry the same kind of caption but
            // different DataField names. Each list has to keep the field names of its own data, so
            // entries cannot simply be copied from one method to the other.
            PivotXMLParam.Append("  <ColumnParam DataField=\"Sex\"> \n");
            PivotXMLParam.Append("    <CaptionName>Sex</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Title\"> \n");
            PivotXMLParam.Append("    <CaptionName>Title</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Work\"> \n");
            PivotXMLParam.Append("    <CaptionName>Phone, work</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Closes the root opened at the top of the method. New column entries have to be
            // appended before this line to stay inside the root element.
            PivotXMLParam.Append("</PivotGridColumnParam> \n");

            // The builder is converted once, at the end. The whole configuration is returned as a
            // single string with a newline after every element line.
            return PivotXMLParam.ToString();
        
        }


        /// <summary>
        /// Returns the English column setup for the economy pivot grid. It is built the same way as
        /// the patient setup: a fresh local builder, fixed literal lines, one root element and one
        /// ColumnParam per field. The fields cover dental-record entries (the DR-prefixed names),
        /// the employee and user linked to them, and patient details prefixed with Patient. Its
        /// entries use their own DataField names even where a caption matches one in the patient
        /// list.
        /// </summary>
        public static string PivotEconomy_EN()
        {
            // As in the patient method, the builder is local. Nothing is shared with the other
            // method or between calls.
            System.Text.StringBuilder PivotXMLParam = new System.Text.StringBuilder();
            // The root element and its attributes are the same as in the patient method. Only the
            // ColumnParam entries inside differ between the two strings.
            PivotXMLParam.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // AddressProtection appears in both methods with the same caption and tooltip. Each
            // copy is independent, so an edit to one does not reach the other.
            PivotXMLParam.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            PivotXMLParam.Append("    <CaptionName>Address block</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The tooltip here repeats the caption, as it does in several economy entries that
            // name no source.
            PivotXMLParam.Append("  <ColumnParam DataField=\"BusinessName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Business name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Business name</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Same DataField and caption as the patient list's Count entry. Its tooltip differs
            // from that one only in the capital letter of "Data".
            PivotXMLParam.Append("  <ColumnParam DataField=\"Count\"> \n");
            PivotXMLParam.Append("    <CaptionName>Count</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Count and sum of fields in Data area</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The first typed entry in this method. The DataType value Date comes before the
            // caption, the same placement used in the patient method.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Date</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // One of the entries tagged with the Currency data type. DRPrice and DRRefPrice below
            // carry the same tag, and the other price-related entries, DRPriceCode and
            // DRPaymentType, carry none.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRChildrenOrSubscriptionPrice\"> \n");
            PivotXMLParam.Append("    <DataType>Currency</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Price, children/subscription</CaptionName> \n");
            // The tooltip is a full sentence. It is still a single text node, and the only
            // characters that would need escaping, ampersands and angle brackets, are absent.
            PivotXMLParam.Append("    <HeaderToolTip>Price children or subscription patients would have payed as regular patients</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // DRDayName comes before DRDay here, and further down DRMonth comes before
            // DRMonthName. The entries therefore do not follow a strict alphabetical order, and a
            // new entry can go anywhere inside the root.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRDayName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Day by name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Days by name</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRDay\"> \n");
            PivotXMLParam.Append("    <CaptionName>Day</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Days in numbers</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // DRHour and the date-part entries that follow (month, quarter, week, year) are
            // separate fields, each with its own DataField. None of them carries a DataType
            // element.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRHour\"> \n");
            PivotXMLParam.Append("    <CaptionName>Hours</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Time in even hours</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The insurance code and the diagnosis code below are separate fields with separate
            // entries. Only DRRefPrice among the insurance-related entries carries a Currency
            // type.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRInsuranceCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Insurance code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>National insurance code</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRInsuranceDiagnosisCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Diagnosis code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>National insurance diagnosis code</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The tooltip names the source column in the dental record and the Yes/No form of the
            // value. The entry itself has no DataType element.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRInvoiced\"> \n");
            PivotXMLParam.Append("    <CaptionName>Invoiced</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Invoiced Yes/No - from the S-column in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRMonth\"> \n");
            PivotXMLParam.Append("    <CaptionName>Month, number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Months by numbers</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRMonthName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Month, name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Months by name</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRPaymentType\"> \n");
            PivotXMLParam.Append("    <CaptionName>Payment type</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Payment type</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Currency-typed, like the other price entries.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRPrice\"> \n");
            PivotXMLParam.Append("    <DataType>Currency</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Price</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Price, recommended for Data area</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRPriceCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Price code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Price codes in Opus</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRPrintoutText\"> \n");
            PivotXMLParam.Append("    <CaptionName>Printout text</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From predefined record texts</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRProductCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Product code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Product codes in Opus</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRQuarter\"> \n");
            PivotXMLParam.Append("    <CaptionName>Quarter</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Quarter</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Currency-typed as well. Its tooltip ties the value to national insurance, which
            // matches the DRInsuranceCode and DRInsuranceDiagnosisCode entries.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRRefPrice\"> \n");
            PivotXMLParam.Append("    <DataType>Currency</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Ref.price</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>National insurance referential price</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // DRSurface and DRTooth are separate fields. Their tooltips say they hold the surfaces
            // and teeth that have registered treatments.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRSurface\"> \n");
            PivotXMLParam.Append("    <CaptionName>Surface</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Surfaces with registered treatments</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRTooth\"> \n");
            PivotXMLParam.Append("    <CaptionName>Tooth</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Teeth with registered treatments</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // DRTreatmentDate is a Date-typed field separate from DRDate. Its tooltip ties it to
            // registration in the dental record.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRTreatmentDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Treatment date</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date when treatment was registered in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRTreatmentGroup\"> \n");
            PivotXMLParam.Append("    <CaptionName>Treatment group</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Treatment groups from dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The tooltip spells out the two letter codes, E and D, that this field holds.
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRType\"> \n");
            PivotXMLParam.Append("    <CaptionName>Treatment type</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>E=Executed, D=Diagonsis</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRWeek\"> \n");
            PivotXMLParam.Append("    <CaptionName>Week</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Week by numbers</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"DRYear\"> \n");
            PivotXMLParam.Append("    <CaptionName>Year</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Year</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The employee entries come after the DR-prefixed fields. EmployeeFullName and
            // EmployeeNo are two separate fields.
            PivotXMLParam.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Employee, full name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Employee´s full name</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            PivotXMLParam.Append("    <CaptionName>Employee, number</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>ID number from employee´s reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // PatientAgeAtDRDate and PatientCurrentAge are separate fields with separate tooltips.
            // Only the second tooltip names the patient record card as its source.
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientAgeAtDRDate\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, age at DR registration</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Patient´s age at date for dental record registration</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, city</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientCurrentAge\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, current age</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, full name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Patient´s full name, from reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, health group</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The tooltip says this field reflects an Active mark on the patient record card. The
            // entry has no DataType element.
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientIsActive\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, active</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Patient marked as Active in reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // The risk entries repeat the patient list's oral-health tooltip, but under
            // Patient-prefixed DataField names and Patient-prefixed captions.
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientLastCariesRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, last reg caries risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientLastGeneralRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, last reg general risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientLastParodontitisRisk\"> \n");
            PivotXMLParam.Append("    <DataType>Currency</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, last reg parodotitis risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientLastSubscriptionRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, last reg subscription risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientLastTechnicalRisk\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, last reg technical risk</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From oral health data in dental record</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, postal code</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // This Date-typed entry and the three after it (deceased, moved, quitted) follow one
            // pattern: a DataType element of Date and a tooltip saying when the matching mark was
            // made. A new status-date column would follow the same shape.
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, reg.date</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date when patient was registered in Opus</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, reg.date deceased</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date when patient was marked Deceased in reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, reg. date moved</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date when patient was marked Moved in reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            PivotXMLParam.Append("    <DataType>Date</DataType> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, reg.date quitted</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Date when patient was marked Quitted in reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"PatientSex\"> \n");
            PivotXMLParam.Append("    <CaptionName>Patient, sex</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // UserFullName and Username are separate fields. The tooltips repeat the captions.
            PivotXMLParam.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            PivotXMLParam.Append("    <CaptionName>Username, full name</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Username, full name</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            PivotXMLParam.Append("  <ColumnParam DataField=\"Username\"> \n");
            PivotXMLParam.Append("    <CaptionName>Username</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>Username</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // CustomerNo uses its DataField text as both caption and tooltip. It is the last entry
            // before the root closes.
            PivotXMLParam.Append("  <ColumnParam DataField=\"CustomerNo\"> \n");
            PivotXMLParam.Append("    <CaptionName>CustomerNo</CaptionName> \n");
            PivotXMLParam.Append("    <HeaderToolTip>CustomerNo</HeaderToolTip> \n");
            PivotXMLParam.Append("    <Width>170</Width> \n");
            PivotXMLParam.Append("  </ColumnParam> \n");
            // Closes the root element. Entries added after this line would fall outside the root
            // and make the text invalid XML.
            PivotXMLParam.Append("</PivotGridColumnParam> \n");

            // Returns the complete economy setup as one string, built the same way as the patient
            // string.
            return PivotXMLParam.ToString();

        }
    }
}
