/*
 * Builds and returns, as one string, an XML document with a PivotGridColumnParam root that holds
 * one ColumnParam entry per data field, each giving an English caption, a header tooltip, a width
 * and sometimes a data type. PivotBooking_EN is static and builds its text in a local
 * StringBuilder, so it keeps no state between calls and each call returns a new string with the
 * same content. Entries are appended in the order they should appear in the returned text, and the
 * closing root tag is appended last so the document is well formed.
 */
namespace OPUS.DataAccess
{
    internal partial class Staticvalues
    {
        /// <summary>
        /// Returns the column description as XML text rather than as a parsed object, so the caller
        /// parses it. There are 34 ColumnParam entries, each with a distinct DataField value, and
        /// every entry uses Width 170. Because nothing is computed, the output is the same on every
        /// call.
        /// </summary>
        public static string PivotBooking_EN()
        {
            // A local builder avoids creating a new string on each of the many concatenations, and
            // ToString at the end produces the single result.
            System.Text.StringBuilder SB = new System.Text.StringBuilder();
            // The root carries Version and ParamType as attribute strings. Every appended line
            // ends with a space and a newline, which XML treats as ignorable whitespace between
            // elements, so the indentation and trailing spaces do not affect what a parser reads.
            SB.Append("<PivotGridColumnParam Version=\"1.0\" ParamType=\"1\"> \n");
            // Each ColumnParam opens with a DataField attribute naming its field and closes before
            // the next one starts. CaptionName, HeaderToolTip and Width appear in every entry.
            // Datatype and ValueToolTip appear only where a line adds them, so code reading this
            // text has to handle entries without them.
            SB.Append("  <ColumnParam DataField=\"AddressProtection\"> \n");
            SB.Append("    <CaptionName>Address block</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"ArrivedDate\"> \n");
            // This is the first of ten entries that set Datatype. Its values are written with
            // differing case ("date", "Date", "datetime", "Datetime", "Currency"). Normalising the
            // spelling would change the returned text, so any change has to keep whatever spelling
            // the reading side expects.
            SB.Append("    <Datatype>date</Datatype> \n");
            SB.Append("    <CaptionName>Arrived date</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date and time when patient was marked Arrived in appointment book</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"ArrivedMinutesBeforeStart\"> \n");
            // The Datatype value here is copied as written. Nothing in this method checks it
            // against the field, so the text carries whatever this line supplies.
            SB.Append("    <Datatype>datetime</Datatype> \n");
            SB.Append("    <CaptionName>Arrived, minutes before start</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Number of minutes before appointment</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingAmountInDentalRecord\"> \n");
            // This entry sets Datatype to Currency and is the only one with a ValueToolTip in
            // addition to its HeaderToolTip.
            SB.Append("    <Datatype>Currency</Datatype> \n");
            SB.Append("    <CaptionName>Booking, amount in dental record</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Amount of created DRrows/appointment. Recommended for Data area.</HeaderToolTip> \n");
            // ValueToolTip is set only here. In all 33 other entries the element is absent rather
            // than empty.
            SB.Append("    <ValueToolTip>Amount of created DRrows/appointment</ValueToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // The text between tags is appended raw, with no escaping. A caption or tooltip that
            // needs a literal ampersand or less-than sign must be written as &amp; or &lt; in the
            // string, or the returned XML will not parse.
            SB.Append("  <ColumnParam DataField=\"BookingCategoryName\"> \n");
            SB.Append("    <CaptionName>Booking, category</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Treatment category noted in appointment book.</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingDateDayOfWeek\"> \n");
            SB.Append("    <CaptionName>Booking, day</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Shows days in numbers</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingDayName\"> \n");
            SB.Append("    <CaptionName>Booking, day by name</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Day by name</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingDateMonth\"> \n");
            SB.Append("    <CaptionName>Booking, month</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Months by numbers</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingDateQuartal\"> \n");
            SB.Append("    <CaptionName>Booking, quartal</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Shows quartals</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingDateYear\"> \n");
            SB.Append("    <CaptionName>Booking, year</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Shows year</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // The tooltip text goes into the output exactly as written, including its non-ASCII
            // character. The result is a .NET string, so its encoding is only fixed when the
            // caller serialises it.
            SB.Append("  <ColumnParam DataField=\"BookingDuration\"> \n");
            SB.Append("    <CaptionName>Booking, duration</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Booking duration in minutes. Recommended för Data area</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingEnd\"> \n");
            SB.Append("    <Datatype>Datetime</Datatype> \n");
            SB.Append("    <CaptionName>Booking, end</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date and time for end of appointment</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingID\"> \n");
            SB.Append("    <CaptionName>Booking, ID</CaptionName> \n");
            SB.Append("    <HeaderToolTip>ID from appointment book</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingMonthName\"> \n");
            SB.Append("    <CaptionName>Booking, month by name</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Month by name</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingRegDate\"> \n");
            // Tabs replace the usual spaces in the indentation of this line and the next. XML
            // whitespace rules treat both the same between elements, so the parsed content matches
            // the space-indented entries.
            SB.Append("\t<Datatype>Date</Datatype> \n");
            SB.Append("\t<CaptionName>Booking, date</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date when appointment was created in appointment book.</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingResourceName\"> \n");
            SB.Append("    <CaptionName>Booking, resource</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Booked resource</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingStart\"> \n");
            SB.Append("    <Datatype>Datetime</Datatype> \n");
            SB.Append("    <CaptionName>Booking, start time</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date and start time for appointment</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"BookingWeek\"> \n");
            SB.Append("    <CaptionName>Booking, week</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Week in numbers</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // Employee, patient and user entries come after the booking entries. The order in the
            // string sets the order in which ColumnParam elements appear when parsed.
            SB.Append("  <ColumnParam DataField=\"EmployeeFullName\"> \n");
            SB.Append("    <CaptionName>Employee, full name</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Booked employee</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"EmployeeNo\"> \n");
            SB.Append("    <CaptionName>Employee, number</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From employee reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"NoOfVisits\"> \n");
            SB.Append("    <CaptionName>Number of visits</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Number of visits in appointment book. Recommended för Data area</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientActive\"> \n");
            SB.Append("    <CaptionName>Patient, active</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Patient marked as Active in reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientCity\"> \n");
            SB.Append("    <CaptionName>Patient, city</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientFullName\"> \n");
            SB.Append("    <CaptionName>Patient, full name</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientHealthGroup\"> \n");
            SB.Append("    <CaptionName>Patient, health groupp</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientPostalCode\"> \n");
            SB.Append("    <CaptionName>Patient, postal code</CaptionName> \n");
            SB.Append("    <HeaderToolTip>From reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // PatientRegDate and the three deceased, moved and quitted entries that follow all
            // carry Date as their Datatype. Together with ArrivedDate and BookingRegDate, they
            // make the date-typed fields in this list.
            SB.Append("  <ColumnParam DataField=\"PatientRegDate\"> \n");
            SB.Append("    <Datatype>Date</Datatype> \n");
            SB.Append("    <CaptionName>Patient, registration date</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date when patient was registered in Opus</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientRegDeceasedDate\"> \n");
            SB.Append("    <Datatype>Date</Datatype> \n");
            SB.Append("    <CaptionName>Patient, reg.date deceased</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date when patient was marked Deceased in reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientRegMovedDate\"> \n");
            SB.Append("    <Datatype>Date</Datatype> \n");
            SB.Append("    <CaptionName>Patient, reg.date moved</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date when patient was marked Moved in reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"PatientRegQuittedDate\"> \n");
            SB.Append("    <Datatype>Date</Datatype> \n");
            SB.Append("    <CaptionName>Patient, reg.date quitted</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Date when patient was marked Quitted in reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"SMSReminder\"> \n");
            SB.Append("    <CaptionName>SMS reminder</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Marked for SMS reminder in reg.card</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // UserFullName and Username carry the same header tooltip text and differ only in
            // DataField and caption. The tooltip does not distinguish them, so the caption is what
            // tells them apart.
            SB.Append("  <ColumnParam DataField=\"UserFullName\"> \n");
            SB.Append("    <CaptionName>Username, full name</CaptionName> \n");
            SB.Append("    <HeaderToolTip>User who created appointment</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            SB.Append("  <ColumnParam DataField=\"Username\"> \n");
            SB.Append("    <CaptionName>Username</CaptionName> \n");
            SB.Append("    <HeaderToolTip>User who created appointment</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // BookingStatus is appended after Username rather than among the other Booking
            // entries. Moving it would change its position in the returned XML but not its
            // content.
            SB.Append("  <ColumnParam DataField=\"BookingStatus\"> \n");
            SB.Append("    <CaptionName>Booking, status</CaptionName> \n");
            SB.Append("    <HeaderToolTip>Status on the booking</HeaderToolTip> \n");
            SB.Append("    <Width>170</Width> \n");
            SB.Append("  </ColumnParam> \n");
            // The closing root tag must stay after every ColumnParam. A ColumnParam appended after
            // this line would sit outside the root, and the text would no longer be a single
            // well-formed XML document.
            SB.Append("</PivotGridColumnParam> \n");
            // ToString copies the builder's contents into a new string. Because SB is local,
            // nothing else holds the builder once the method returns.
            return SB.ToString();
        }
    }
}
