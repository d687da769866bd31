/*
 * Builds the T-SQL CREATE VIEW text for the Booking, BookingFromToday, PivotDental and
 * PivotEconomy database views, with one method per view revision. Each method returns a View
 * object holding the view name, a from and a to version/build pair, a description and the script.
 * Each method empties the shared _commandLine field, appends the statement piece by piece, and
 * then copies the finished text into view.CommandLine. Calls on one instance must therefore not
 * overlap, or the pieces would mix. The OpusDB attribute on each method repeats the name and the
 * same two version/build pairs given to the View constructor. The Booking revisions chain: each
 * one starts at the build where the previous one ends.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;
namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
		#region Views
		#region Booking


		/// <summary>
		/// This revision ends at build 1679. Its from-pair (Opus62, 1526) and to-pair (Opus62,
		/// 1679) match the View constructor below, and the method name carries the to-build.
		/// </summary>
		[OpusDB("Booking", 310, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1679)]
		public View Booking1679()
		{
			// The View is created with an empty description, unlike the later Booking revisions.
			// Its script is attached only at the end, once the text is complete.
			View view = new View("Booking", OpusAppVer.Opus62, 1526, "", OpusAppVer.Opus62, 1679);
			// _commandLine is a field shared by every method here. It must be reset first, or the
			// previous view's script would be prefixed to this one.
			_commandLine = "";
			// A line of spaces comes before CREATE VIEW. T-SQL ignores leading whitespace, so the
			// statement is unaffected.
			_commandLine += "           \n";
			_commandLine += "CREATE VIEW dbo.Booking\n";
			_commandLine += "AS\n";
			// Column order in the SELECT fixes the view's column order. BookingID comes from
			// BookingObject, while the shared booking data comes from BaseBookingObject.
			_commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            // End is bracketed because END is a reserved word in T-SQL and would not parse as a
            // column name otherwise.
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID \n";
            // The INNER JOIN keeps only bookings that have rows in both tables, matched by
            // BaseBookingID = BookingID. A BaseBookingObject row with no BookingObject row does
            // not appear in the view.
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // The view object receives the text only here, after every piece has been appended.
            view.CommandLine = _commandLine;
			return view;
		}


        /// <summary>
        /// This revision covers build 1679 to 1945. Its start pair equals the end pair of
        /// Booking1679, so the two revisions join without a gap.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus62, 1679, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1945)]
        public View Booking1945()
        {
            // From this revision on, a description text is passed to the View instead of an empty
            // string.
            View view = new View("Booking", OpusAppVer.Opus62, 1679, "View with information from basebookingobject and bookingobject", OpusAppVer.Opus71, 1945);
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
            // The SELECT is the same as in Booking1679, except that SMSReminder is added as the
            // last column. The comma after Deleted_ID is needed for that extra column.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            view.CommandLine = _commandLine;
            return view;
        }


        /// <summary>
        /// This revision covers build 1945 to 2061, continuing from where Booking1945 ends.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2061)]
        public View Booking2061()
        {
            View view = new View("Booking", OpusAppVer.Opus71, 1945, "View with information from basebookingobject and bookingobject", OpusAppVer.Opus71, 2061);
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
            // SMSReminder now ends with a comma because three BaseBookingObject columns follow on
            // the next line. Without it the script would not parse.
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingModel_ID, dbo.BaseBookingObject.ChangeInWeb, dbo.BaseBookingObject.CancelInWeb \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            view.CommandLine = _commandLine;
            return view;
        }
        #endregion
        #region Bookingfromtoday

        /// <summary>
        /// BookingFromToday is a separate view, spanning Opus62 build 1780 to Opus71 build 1945.
        /// Its column list and join match Booking1945, and the only addition is a WHERE clause.
        /// </summary>
        [OpusDB("BookingFromToday", 330, OpusAppVer.Opus62, 1780, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1945)]
        public View ViewBookingFromToday1945()
        {
            View view = new View("BookingFromToday", OpusAppVer.Opus62, 1780, "", OpusAppVer.Opus71, 1945);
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
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // The filter keeps bookings starting no earlier than 30 days before the current server
            // time, so it reaches back further than today. GETDATE() includes the time of day: at
            // 14:00 the cutoff is 14:00 thirty days earlier, and a booking that started at 13:59
            // on that day is excluded. GETDATE() is evaluated at query time, so the rows returned
            // change from one query to the next.
            _commandLine += "WHERE                 dbo.BookingObject.Start >= DATEADD(DAY,-30, GETDATE())\n";
            view.CommandLine = _commandLine;
            return view;
        }
        #endregion
        #region PivotDental
        #region V500
        /// <summary>
        /// This PivotDental revision covers Opus70 build 1727 to Opus71 build 2974. It produces one
        /// flat row per journal line with readable labels and date parts, suited to pivot-style
        /// summaries.
        /// </summary>
        [OpusDB("PivotDental", 500, OpusAppVer.Opus70, 1727, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2974)]
        public View ViewPivotDental2974()
        {
            View view = new View("PivotDental", OpusAppVer.Opus70, 1727, "", OpusAppVer.Opus71, 2974);
            // Unlike the Booking methods, the text starts directly with CREATE VIEW and has no
            // leading blank line. The trailing space keeps the next piece from running into the
            // view name.
            _commandLine = "CREATE VIEW [dbo].[PivotDental] ";
            // SkipEncryption decides whether WITH ENCRYPTION is emitted. The clause must sit
            // between the view name and AS, which is why it is appended before AS.
            if (!SkipEncryption)
            { 
                _commandLine += "WITH ENCRYPTION ";
            }
            // From here on, lines end with Environment.NewLine rather than \n. The strings are
            // verbatim (@), so any backslash in them would be taken literally.
            _commandLine += @"AS " + System.Environment.NewLine;
            // 1 AS Count gives every row the value 1, so summing the column counts rows. The
            // status CASE turns single-letter codes into words. ISNULL falls back to
            // dbo.GetNameFromKode when the LEFT OUTER JOIN on ItemCode finds no match and FullName
            // is null.
            _commandLine += @"SELECT    1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'T' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + System.Environment.NewLine;
            _commandLine += @"                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + System.Environment.NewLine;
            // Payment codes are mapped to labels. Any other code passes through unchanged via ELSE
            // Journal.Fordeling, so the column can mix labels and raw codes.
            _commandLine += @"                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + System.Environment.NewLine;
            _commandLine += @"                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType," + System.Environment.NewLine;
            _commandLine += @"                      YEAR(dbo.Journal.Dato) AS DRYear," + System.Environment.NewLine;
            // All the date parts in this block come from Journal.Dato. DATENAME results follow the
            // session language and DATEPART(WEEKDAY) follows the DATEFIRST setting, while ISO_WEEK
            // depends on neither.
            _commandLine += @"                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + System.Environment.NewLine;
            _commandLine += @"                      MONTH(dbo.Journal.Dato) AS DRMonth," + System.Environment.NewLine;
            _commandLine += @"                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + System.Environment.NewLine;
            _commandLine += @"                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + System.Environment.NewLine;
            // DATEDIFF(yyyy, ...) counts calendar-year boundaries crossed, not full years lived. A
            // birth on the last day of one year and a journal date on the first day of the next
            // gives 1. PatientCurrentAge, measured against GETDATE(), follows the same rule.
            _commandLine += @"                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + System.Environment.NewLine;
            _commandLine += @"                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + System.Environment.NewLine;
            _commandLine += @"                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + System.Environment.NewLine;
            _commandLine += @"                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + System.Environment.NewLine;
            _commandLine += @"                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + System.Environment.NewLine;
            // Sex codes 1 and 2 map to labels. Any other value, including null, yields 'Unknown'.
            _commandLine += @"                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + System.Environment.NewLine;
            // Surface is turned into text by dbo.GetSurfaceString, a database function the view
            // depends on along with dbo.GetNameFromKode. Both must exist before this script runs.
            _commandLine += @"                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Journal.BehDato AS DRTreatmentDate, dbo.Journal.ICD10 as DRICD10,Employee.EmployeeNo as EmployeeNo" + System.Environment.NewLine;
            // The INNER JOINs to Patient, EmployeeSimple and Business drop journal rows with no
            // matching patient, employee or business. The LEFT joins to User and ItemCode keep
            // rows even when those lookups fail, leaving their columns null.
            _commandLine += @"FROM         dbo.Journal INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.Patient ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID  INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + System.Environment.NewLine;
            // BETWEEN is inclusive at both ends, so Kode 21900 and 24000 are kept while 21901
            // through 23999 are dropped. Only statuses U, F, D and T pass the filter.
            _commandLine += @"WHERE     (dbo.Journal.Kode BETWEEN 10000 AND 21900 OR" + System.Environment.NewLine;
            _commandLine += @"                      dbo.Journal.Kode BETWEEN 24000 AND 31999) AND (dbo.Journal.Status IN ('U', 'F', 'D', 'T'))" + System.Environment.NewLine;
            // A journal row is excluded if its ID appears in either column of JrRestored. Both
            // rows of a pairing recorded there are therefore left out.
            _commandLine += @"                      AND Journal.ID not In (Select JROrg_ID from JrRestored)"+System.Environment.NewLine;
            _commandLine += @"                      AND Journal.ID not In (Select JRRestored_ID from JrRestored)" + System.Environment.NewLine;
            view.CommandLine = _commandLine;
            return view;

        }
        #endregion
        #endregion
        #region PivotEconomy
        /// <summary>
        /// Includes DRInvoiced.
        /// </summary>
        [OpusDB("PivotEconomy", 502, OpusAppVer.Opus70, 1727, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2102)]
        public View ViewPivotEconomy2102()
        {
            // This PivotEconomy revision spans Opus70 build 1727 to Opus71 build 2102. It is built
            // like PivotDental but has a different column set and filter.
            View view = new View("PivotEconomy", OpusAppVer.Opus70, 1727, "", OpusAppVer.Opus71, 2102);
            _commandLine = "";
            // The first two pieces end with \n or a space rather than Environment.NewLine. The
            // script still parses because whitespace of any kind separates the tokens.
            _commandLine += "CREATE VIEW [dbo].[PivotEconomy] \n";
            // WITH ENCRYPTION is appended in every case here, with no SkipEncryption check like
            // the one used for PivotDental.
            _commandLine += @"WITH ENCRYPTION ";
            _commandLine += @"AS " + System.Environment.NewLine;
            _commandLine += @" SELECT     1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'F' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + System.Environment.NewLine;
            _commandLine += @"                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + System.Environment.NewLine;
            _commandLine += @"                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + System.Environment.NewLine;
            // Journal.Fakturert is exposed as DRInvoiced right after the payment type. The
            // date-part columns that follow are the same as in PivotDental.
            _commandLine += @"                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType,Journal.Fakturert as  DRInvoiced," + System.Environment.NewLine;
            _commandLine += @"                      YEAR(dbo.Journal.Dato) AS DRYear," + System.Environment.NewLine;
            _commandLine += @"                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + System.Environment.NewLine;
            _commandLine += @"                      MONTH(dbo.Journal.Dato) AS DRMonth," + System.Environment.NewLine;
            _commandLine += @"                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + System.Environment.NewLine;
            _commandLine += @"                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + System.Environment.NewLine;
            _commandLine += @"                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + System.Environment.NewLine;
            _commandLine += @"                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + System.Environment.NewLine;
            _commandLine += @"                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + System.Environment.NewLine;
            _commandLine += @"                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + System.Environment.NewLine;
            _commandLine += @"                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + System.Environment.NewLine;
            _commandLine += @"                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + System.Environment.NewLine;
            _commandLine += @"                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + System.Environment.NewLine;
            // The list ends with CustomerNo instead of DRICD10, so the two pivot views do not have
            // identical column sets. CustomerNo comes from the CustomerActor join below.
            _commandLine += @"                      dbo.Journal.BehDato AS DRTreatmentDate,Employee.EmployeeNo as EmployeeNo, dbo.CustomerActor.CustomerNo as CustomerNo" + System.Environment.NewLine;
            _commandLine += @"FROM         dbo.Journal INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.Patient  ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID INNER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + System.Environment.NewLine;
            // CustomerActor is LEFT JOINed on the patient's ActorID. Patients without a customer
            // record stay in the view with a null CustomerNo.
            _commandLine += @"                      dbo.CustomerActor ON dbo.Patient.ActorID = dbo.CustomerActor.ActorID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += @"                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + System.Environment.NewLine;
            // Only executed lines (Status 'U') with a positive Kode and a non-null Hon pass, and
            // the listed Kode values are removed. For example, Kode 32006 passes, while 32005 and
            // 32010 do not. Since only 'U' rows remain, DRType reads 'Executed' on every row. This
            // view has no JrRestored exclusion.
            _commandLine += @"WHERE     (dbo.Journal.Kode > 0) AND (NOT (dbo.Journal.Hon IS NULL)) AND (dbo.Journal.Status = 'U') AND (dbo.Journal.Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005,32010)) " + System.Environment.NewLine;
            view.CommandLine = _commandLine;
            return view;
        }
        #endregion
        #endregion
        }
}
