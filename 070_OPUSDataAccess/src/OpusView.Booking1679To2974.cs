/*
 * Builds the SQL text for several database views: the Booking and BookingFromToday views over the
 * BaseBookingObject/BookingObject join, and the PivotDental and PivotEconomy views over Journal
 * rows. Each method returns a View whose name and two version/build pairs match its OpusDB
 * attribute. Each method fills the shared _commandLine field with a CREATE VIEW statement, copies
 * it to view.CommandLine and returns the view; nothing is executed here. The three Booking methods
 * chain their build ranges end to start, and each later one adds columns to the same join. The
 * pivot views turn Journal rows, joined with patient, employee, business, user and item-code data,
 * into labeled columns for reporting.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region Booking
        /// <summary>
        /// The attribute and the View constructor below repeat the same name and the same two
        /// version/build pairs (Opus62 1526 and Opus62 1679), and the method name carries the
        /// second build number. Nothing in this method checks that they agree, so edit them
        /// together.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1679)]
        public View Booking1679()
        {
            // initiating the View
            View view = new View("Booking", OpusAppVer.Opus62, 1526, "", OpusAppVer.Opus62, 1679);

            // View-code
            _commandLine = "";
            // The text begins with a whitespace-only line. T-SQL ignores leading whitespace, so
            // CREATE VIEW is still the first statement of the batch.
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            // BookingID is taken from BookingObject while most other columns come from
            // BaseBookingObject. The join below makes BookingID equal to BaseBookingID, so either
            // side gives the same value.
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            // End is wrapped in brackets because END is a reserved word in T-SQL, and the view
            // would not compile without them.
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            // Deleted_ID is the last column here, so it has no trailing comma. Adding a column
            // after it needs a comma here, as the later Booking versions show.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID \n";
            // INNER JOIN keeps only bookings that have a row in both tables. A BaseBookingObject
            // without a matching BookingObject is left out of the view.
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // Only the SQL text is stored on the view. This method neither runs it nor checks its
            // syntax.
            view.CommandLine = _commandLine;

            return view;
        }

        /// <summary>
        /// This range starts at Opus62 1679, where Booking1679 ends. Booking2061 then starts at
        /// 1945, so the three methods cover consecutive ranges for the same view name.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus62, 1679, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1945)]
        public View Booking1945()
        {
            // initiating the View
            View view = new View("Booking", OpusAppVer.Opus62, 1679, "View with information from basebookingobject and bookingobject", OpusAppVer.Opus71, 1945);

            // View-code
            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            // This is the only change from Booking1679 in the column list: SMSReminder is appended
            // after Deleted_ID, which now takes the comma. The constructor also gains a
            // description text.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            view.CommandLine = _commandLine;

            return view;
        }

        /// <summary>
        /// This range starts at Opus71 1945, where Booking1945 ends, and runs to Opus71 2061.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2061)]
        public View Booking2061()
        {
            // initiating the View
            View view = new View("Booking", OpusAppVer.Opus71, 1945, "View with information from basebookingobject and bookingobject", OpusAppVer.Opus71, 2061);

            // View-code
            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            // SMSReminder now takes a trailing comma because three more columns follow it. All
            // earlier columns keep the Booking1945 order.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder, \n";
            // The three new columns come from BaseBookingObject, not BookingObject, even though
            // they are listed after the BookingObject columns.
            _commandLine += "                      dbo.BaseBookingObject.BookingModel_ID, dbo.BaseBookingObject.ChangeInWeb, dbo.BaseBookingObject.CancelInWeb \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            view.CommandLine = _commandLine;

            return view;
        }
        #endregion

        #region BookingFromToday

        /// <summary>
        /// This is a separately named view. Its range, Opus62 1780 to Opus71 1945, overlaps the
        /// Booking ranges but does not replace them.
        /// </summary>
        [OpusDB("BookingFromToday", 330, OpusAppVer.Opus62, 1780, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1945)]
        public View ViewBookingFromToday1945()
        {
            // initiating the View
            View view = new View("BookingFromToday", OpusAppVer.Opus62, 1780, "", OpusAppVer.Opus71, 1945);

            // View-code
            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.BookingFromToday\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            // The column list equals that of Booking1945, including SMSReminder. Only the view
            // name and the WHERE clause below differ.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // GETDATE is evaluated each time the view is queried, so the window slides and keeps
            // the time of day. For example, a query run at 10:00 returns bookings starting at or
            // after 10:00 thirty days earlier, past bookings included.
            _commandLine += "WHERE                 dbo.BookingObject.Start >= DATEADD(DAY,-30, GETDATE())\n";
            view.CommandLine = _commandLine;

            return view;
        }

        #endregion

        #region PivotDental
        /// <summary>
        /// This view's range is Opus70 1727 to Opus71 2974. Unlike the Booking methods, it assigns
        /// the CREATE VIEW header directly to _commandLine, so no reset to an empty string is
        /// needed.
        /// </summary>
        [OpusDB("PivotDental", 500, OpusAppVer.Opus70, 1727, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2974)]
        public View ViewPivotDental2974()
        {
            // initiating the View
            View view = new View("PivotDental", OpusAppVer.Opus70, 1727, "", OpusAppVer.Opus71, 2974);

            // View-code
            _commandLine = "CREATE VIEW [dbo].[PivotDental] ";



            // SkipEncryption is read from the class and decides whether WITH ENCRYPTION appears.
            // In T-SQL this option must sit between the view name and AS.
            if (!SkipEncryption)
            {
                // Both the header and this fragment end with a space, so the text reads "...
                // [PivotDental] WITH ENCRYPTION AS". Removing either space would run the keywords
                // together.
                _commandLine += "WITH ENCRYPTION ";
            }



            // AS is appended whether or not the encryption option was added, and it is followed by
            // a platform newline before the SELECT.
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // Each row contributes a constant Count of 1, so a pivot that sums Count counts
            // Journal rows. The status letter becomes a label. Because the WHERE clause keeps only
            // U, F, D and T, the Planned and Unknown branches never appear. When no ItemCode row
            // matches, or its FullName is NULL, the group name comes from dbo.GetNameFromKode.
            _commandLine = _commandLine + "SELECT    1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'T' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + Environment.NewLine;
            _commandLine = _commandLine + "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + Environment.NewLine;
            // Payment codes are mapped to English labels. Any other code falls through ELSE and is
            // shown as the raw Fordeling value, not as 'Unknown'.
            _commandLine = _commandLine + "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + Environment.NewLine;
            _commandLine = _commandLine + "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType," + Environment.NewLine;
            _commandLine = _commandLine + "                      YEAR(dbo.Journal.Dato) AS DRYear," + Environment.NewLine;
            // DATENAME returns text in the session's language, so the quarter, month and weekday
            // names can differ between connections. The numeric YEAR, MONTH and DATEPART columns
            // do not depend on language.
            _commandLine = _commandLine + "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + Environment.NewLine;
            _commandLine = _commandLine + "                      MONTH(dbo.Journal.Dato) AS DRMonth," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + Environment.NewLine;
            // ISO_WEEK follows ISO 8601 numbering regardless of session settings. The WEEKDAY
            // number on the next line depends on the session's DATEFIRST setting.
            _commandLine = _commandLine + "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + Environment.NewLine;
            // DATEDIFF with yyyy counts calendar-year boundaries crossed, not full years lived. A
            // patient born in December with a Journal date the following January gets age 1.
            _commandLine = _commandLine + "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + Environment.NewLine;
            // These risk and health-group columns have no table prefix, so SQL Server resolves
            // each to the one joined table that has it. If another joined table gains a column
            // with the same name, creating the view fails as ambiguous.
            _commandLine = _commandLine + "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + Environment.NewLine;
            _commandLine = _commandLine + "                      LastSubscriptionRisk As PatientLastSubscriptionRisk, HealthGroup as PatientHealthGroup, " + Environment.NewLine;
            // The correlated subquery takes the patient's latest Journal row (by Dato) with Kode
            // from 4300 up to 4309 and returns the last digit of its code. For example, Kode 4303
            // gives 3. If the patient has no such row, the result is NULL.
            _commandLine = _commandLine + "                      (SELECT TOP 1 Kode%10 FROM Journal WHERE PID = Patient.ActorID AND Kode >= 4300 AND Kode < 4310 ORDER BY Dato DESC) AS PatientLastRisk," + Environment.NewLine;
            // The CAST to DATE drops the time part of each registration date. NULL dates stay
            // NULL.
            _commandLine = _commandLine + "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + Environment.NewLine;

            // The price columns are passed through unchanged. PatientCurrentAge uses GETDATE, so
            // it changes with the day the view is queried, with the same year-boundary counting as
            // the age above.
            _commandLine = _commandLine + "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + Environment.NewLine;
            _commandLine = _commandLine + "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + Environment.NewLine;
            // Only 1 and 2 are mapped. Any other value, including NULL, becomes 'Unknown'.
            _commandLine = _commandLine + "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Journal.BehDato AS DRTreatmentDate, dbo.Journal.ICD10 as DRICD10,Employee.EmployeeNo as EmployeeNo" + Environment.NewLine;
            // The INNER JOINs to Patient, EmployeeSimple and Business drop any Journal row without
            // a match in each of them.
            _commandLine = _commandLine + "FROM         dbo.Journal INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID  INNER JOIN" + Environment.NewLine;
            // The LEFT JOINs keep Journal rows that have no matching user or item code. Those rows
            // get NULL user columns, and the group name comes from the ISNULL fallback.
            _commandLine = _commandLine + "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + Environment.NewLine;
            // BETWEEN is inclusive at both ends, so codes 10000, 21900, 24000 and 31999 are kept.
            // The parentheses group the two ranges so the status filter applies to both.
            _commandLine = _commandLine + "WHERE     (dbo.Journal.Kode BETWEEN 10000 AND 21900 OR" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Journal.Kode BETWEEN 24000 AND 31999) AND (dbo.Journal.Status IN ('U', 'F', 'D', 'T'))" + Environment.NewLine;
            // A Journal row is excluded when its ID appears in JrRestored either as JROrg_ID or as
            // JRRestored_ID. Both IDs of each recorded pair are therefore kept out of the pivot.
            _commandLine = _commandLine + "                      AND Journal.ID not In (Select JROrg_ID from JrRestored)" + Environment.NewLine;
            _commandLine = _commandLine + "                      AND Journal.ID not In (Select JRRestored_ID from JrRestored)" + Environment.NewLine;
            // The finished text uses Environment.NewLine between lines. SQL Server accepts it the
            // same way as the bare newlines used by the other methods.
            view.CommandLine = _commandLine;

            return view;
        }

        /// <summary>
        /// This view's range is Opus70 1727 to Opus71 2102. Its select list largely repeats
        /// PivotDental's, so a column change in one is not carried over to the other.
        /// </summary>
        [OpusDB("PivotEconomy", 502, OpusAppVer.Opus70, 1727, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2102)]
        public View ViewPivotEconomy2102()
        {
            // initiating the View
            View view = new View("PivotEconomy", OpusAppVer.Opus70, 1727, "", OpusAppVer.Opus71, 2102);

            // View-code
            _commandLine = "";
            _commandLine += "CREATE VIEW [dbo].[PivotEconomy] \n";
            // The encryption option is always added here and does not depend on SkipEncryption,
            // unlike in PivotDental.
            _commandLine += "WITH ENCRYPTION ";
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            _commandLine = _commandLine + " SELECT     1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'F' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + Environment.NewLine;
            _commandLine = _commandLine + "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + Environment.NewLine;
            _commandLine = _commandLine + "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + Environment.NewLine;
            // DRInvoiced exposes Journal.Fakturert. This column is not in PivotDental.
            _commandLine = _commandLine + "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType,Journal.Fakturert as  DRInvoiced," + Environment.NewLine;
            _commandLine = _commandLine + "                      YEAR(dbo.Journal.Dato) AS DRYear," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + Environment.NewLine;
            _commandLine = _commandLine + "                      MONTH(dbo.Journal.Dato) AS DRMonth," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + Environment.NewLine;
            _commandLine = _commandLine + "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + Environment.NewLine;
            _commandLine = _commandLine + "                      LastSubscriptionRisk As PatientLastSubscriptionRisk, HealthGroup as PatientHealthGroup ," + Environment.NewLine;
            _commandLine = _commandLine + "                      (SELECT TOP 1 Kode%10 FROM Journal WHERE PID = Patient.ActorID AND Kode >= 4300 AND Kode < 4310 ORDER BY Dato DESC) AS PatientLastRisk," + Environment.NewLine;
            _commandLine = _commandLine + "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + Environment.NewLine;
            _commandLine = _commandLine + "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + Environment.NewLine;
            _commandLine = _commandLine + "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + Environment.NewLine;
            _commandLine = _commandLine + "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + Environment.NewLine;
            // This view ends with CustomerNo where PivotDental ends with DRICD10 and EmployeeNo;
            // EmployeeNo appears in both.
            _commandLine = _commandLine + "                      dbo.Journal.BehDato AS DRTreatmentDate,Employee.EmployeeNo as EmployeeNo, dbo.CustomerActor.CustomerNo as CustomerNo" + Environment.NewLine;
            _commandLine = _commandLine + "FROM         dbo.Journal INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient  ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + Environment.NewLine;
            // The LEFT JOIN on ActorID keeps patients that have no CustomerActor row; for them,
            // CustomerNo is NULL.
            _commandLine = _commandLine + "                      dbo.CustomerActor ON dbo.Patient.ActorID = dbo.CustomerActor.ActorID LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + Environment.NewLine;
            // Only rows with status U, a positive code and a non-NULL Hon are kept, and seven
            // listed codes are excluded. Because only U remains, DRType is always 'Executed' in
            // this view. Unlike PivotDental, restored Journal rows are not filtered out.
            _commandLine = _commandLine + "WHERE     (dbo.Journal.Kode > 0) AND (NOT (dbo.Journal.Hon IS NULL)) AND (dbo.Journal.Status = 'U') AND (dbo.Journal.Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005,32010)) " + Environment.NewLine;
            view.CommandLine = _commandLine;

            return view;
        }

        #endregion
    }
}
