/*
 * Builds CREATE VIEW scripts as T-SQL text, one method per view, each returning a View that
 * carries the view name, an application version, a number and the script in CommandLine. Each
 * method is tagged with an OpusDB attribute that repeats the view name and version next to further
 * numbers. Every method first overwrites the shared _commandLine field, appends the script piece
 * by piece and then hands it to the result, so calls on one instance must not interleave. The two
 * pivot views add WITH ENCRYPTION unless SkipEncryption is set.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {

        /// <summary>
        /// Booking
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus71, 2061)]
        public View Booking()
        {
            

           

            // The view name here must match the one in CREATE VIEW below and in the OpusDB
            // attribute, so renaming the view means changing all three; this is the only view here
            // that passes a non-empty description.
            var retVal = new View("Booking", OpusAppVer.Opus71, 2061, "View with information from basebookingobject and bookingobject");

            // Resetting to an empty string discards the script the previous method left in the
            // shared field; without it the new text would follow an older CREATE VIEW and the
            // batch would hold two statements.
            _commandLine = "";
            // A whitespace-only first line is harmless: SQL Server requires CREATE VIEW to be the
            // first statement in its batch, and leading blanks and line breaks do not count as a
            // statement.
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            // Shared booking fields come from BaseBookingObject and appointment fields such as
            // Resource_ID, Start, [End] and Status come from BookingObject; End is bracketed
            // because it is a reserved word in T-SQL.
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder, \n";
            // DeletedDate is the last column and has no trailing comma; a column added after it
            // needs a comma after DeletedDate, since FROM follows directly.
            _commandLine += "                      dbo.BaseBookingObject.BookingModel_ID, dbo.BaseBookingObject.ChangeInWeb, dbo.BaseBookingObject.CancelInWeb, dbo.BaseBookingObject.DeletedByUser_ID, dbo.BaseBookingObject.DeletedDate \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // The inner join keys BookingObject.BookingID to BaseBookingID, so a base row appears
            // only if a BookingObject row with the same id exists: base row 7 with BookingObject
            // row 7 gives one view row, while a base row 8 that has only a GhostBookingObject row
            // shows up in GhostBooking instead.
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";



            // The finished script is handed to the returned View; the field keeps the text only
            // until the next method resets it.
            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// Same base columns as Booking, but joined to GhostBookingObject, so it lists only base
        /// rows whose id exists in that table.
        /// </summary>
        [OpusDB("GhostBooking", 315, OpusAppVer.Opus71, 2745)]
        public View GhostBooking()
        {
            var retVal = new View("GhostBooking", OpusAppVer.Opus71, 2745, "");

            // Assigning directly instead of appending resets the shared field in one step, with
            // the same effect as the empty-string reset in the other methods.
            _commandLine = "CREATE VIEW dbo.GhostBooking\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.GhostBookingObject.GhostBookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            // GhostBookingObject spells its back-reference OriginalBooking_ID, unlike
            // OriginalBookingID in BookingObject, and the view keeps each table's spelling;
            // ExecuteOrder_GUID, WaitinglistCategory_GUID and Difficulty from the base table
            // appear in no other view here.
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.GhostBookingObject.OriginalBooking_ID, \n";
            _commandLine += "                      dbo.GhostBookingObject.Actor_ID, dbo.GhostBookingObject.RespEmployee_ID, dbo.GhostBookingObject.GhostType, \n";
            _commandLine += "                      dbo.GhostBookingObject.ShortNotice, dbo.GhostBookingObject.Priority, dbo.GhostBookingObject.Notes, dbo.GhostBookingObject.Hidden, dbo.BaseBookingObject.ExecuteOrder_GUID,\n";
            _commandLine += "                      dbo.BaseBookingObject.WaitinglistCategory_GUID, dbo.BaseBookingObject.Difficulty\n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // The trailing tabs before the final line break are whitespace and do not change the
            // statement.
            _commandLine += "                      dbo.GhostBookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.GhostBookingObject.GhostBookingID\t\t\t\n";

            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// BookingModel
        /// </summary>
        [OpusDB("BookingModel", 320, OpusAppVer.Opus71, 2973)]
        public View BookingModel()
        {
            var retVal = new View("BookingModel", OpusAppVer.Opus71, 2973, "");

            _commandLine = "";
            // The leading tabs before CREATE VIEW are whitespace, so the script is still a single
            // CREATE VIEW batch.
            _commandLine += "\t\t\t" + "CREATE VIEW dbo.BookingModel\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            // OnlineDescription is taken from BookingModelObject next to the base Description, so
            // the view exposes both texts side by side.
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, dbo.BookingModelObject.OnlineDescription, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
            _commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
            _commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, \n";
            _commandLine += "                      dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.ChangeInWebLimit, dbo.BookingModelObject.Priority, \n";
            // AutoInvoice closes the column list without a comma; any column added after it needs
            // one before FROM.
            _commandLine += "                      dbo.BookingModelObject.AutoInvoice \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // The join keys BookingModelObject.BookingModelID to BaseBookingID, so only base rows
            // that have a booking model row appear.
            _commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// Each booking is paired with its Period rows, so a booking with three periods gives three
        /// view rows and a booking with no period gives none at all.
        /// </summary>
        [OpusDB("ViewBookingPeriod", 325, OpusAppVer.Opus60, 0)]
        public View ViewBookingPeriod()
        {
            var retVal = new View("ViewBookingPeriod", OpusAppVer.Opus60, 4, "");
            _commandLine = "";
            _commandLine += "            " + "CREATE VIEW dbo.ViewBookingPeriod\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BookingObject.Status, dbo.BookingObject.Resource_ID, dbo.BaseBookingObject.BookingCode, dbo.BookingObject.Recall_GUID, \n";
            _commandLine += "                      dbo.Period.PeriodID, dbo.Period.Booking_ID, dbo.Period.Employee_ID, dbo.Period.PeriodStart, dbo.Period.PeriodEnd, dbo.Period.PeriodDuration, \n";
            _commandLine += "                      dbo.Period.Pride\n";
            _commandLine += "FROM         dbo.BookingObject INNER JOIN\n";
            // The chain runs from BookingObject to BaseBookingObject on the booking id and then to
            // Period on Period.Booking_ID; because both joins are inner, a row needs a match in
            // all three tables.
            _commandLine += "                      dbo.BaseBookingObject ON dbo.BookingObject.BookingID = dbo.BaseBookingObject.BaseBookingID INNER JOIN\n";
            _commandLine += "                      dbo.Period ON dbo.BaseBookingObject.BaseBookingID = dbo.Period.Booking_ID\n";

            retVal.CommandLine = _commandLine;
            return retVal;
        }

        /// <summary>
        /// View with all bookings from the present day and 30 days back.
        /// </summary>
        [OpusDB("BookingFromToday", 330, OpusAppVer.Opus71, 1945)]
        public View ViewBookingFromToday()
        {
            // The database object is named BookingFromToday while the method is
            // ViewBookingFromToday; callers use the method name, SQL queries use the view name.
            var retVal = new View("BookingFromToday",OpusAppVer.Opus71, 1945, "");


            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.BookingFromToday\n";
            _commandLine += "AS\n";
            // Same column list as Booking, minus BookingModel_ID through DeletedDate at its end.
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
            // GETDATE() is evaluated on every query, so the window moves with the server clock and
            // keeps the time of day: queried at 10:00, the cutoff is 10:00 thirty days earlier,
            // and a booking that started at 09:00 that day is left out. There is no upper bound,
            // so future bookings pass as well.
            _commandLine += "WHERE                 dbo.BookingObject.Start >= DATEADD(DAY,-30, GETDATE())\n";

            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// View with all periods from the present day and 30 days back.
        /// </summary>
        [OpusDB("PeriodFromToday", 335, OpusAppVer.Opus62, 1780)]
        public View ViewPeriodFromToday()
        {
            var retVal = new View("PeriodFromToday", OpusAppVer.Opus62 , 1780, "");

            _commandLine = "";
            _commandLine += "           \n";
            // Bracketed names and the leading spaces on each line are accepted by SQL Server and
            // change nothing in the definition.
            _commandLine += " CREATE VIEW [dbo].[PeriodFromToday] \n";
            _commandLine += " AS \n";
            // Column names are unqualified because dbo.Period is the only table in the FROM
            // clause; the list matches the Period columns in ViewBookingPeriod.
            _commandLine += " SELECT     PeriodID, Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride \n";
            _commandLine += " FROM         dbo.Period \n";
            // The same moving 30-day cutoff as BookingFromToday, applied to PeriodStart; periods
            // that start later than now also pass.
            _commandLine += " WHERE     (PeriodStart >= DATEADD(DAY,-30, GETDATE())) \n";


            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// View to give input to the pivot datagrid
        /// </summary>
        [OpusDB("PivotDental", 500, OpusAppVer.Opus71, 2974)]
        public View ViewPivotDental()
        {
            var retVal = new View("PivotDental", OpusAppVer.Opus71, 2974, "");

            // SkipEncryption decides whether WITH ENCRYPTION is emitted; with it, SQL Server
            // stores the definition so it cannot be read back from the catalog views. Line breaks
            // here use Environment.NewLine instead of a bare line feed; SQL Server accepts either.
            _commandLine = "CREATE VIEW [dbo].[PivotDental] "+  (SkipEncryption ? "" : "WITH ENCRYPTION " )+ "AS " + System.Environment.NewLine;
            // The constant 1 AS Count gives a column whose sum is the row count. The Status CASE
            // maps one-letter codes to labels, and DRTreatmentGroup uses the ItemCode name when
            // the left join found one, otherwise dbo.GetNameFromKode on the raw code.
            _commandLine += "SELECT    1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'T' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + System.Environment.NewLine;
            _commandLine += "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + System.Environment.NewLine;
            // Payment codes are mapped to labels, but an unlisted code passes through as its raw
            // Fordeling value rather than 'Unknown', unlike the status and sex mappings.
            _commandLine += "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + System.Environment.NewLine;
            _commandLine += "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType," + System.Environment.NewLine;
            _commandLine += "                      YEAR(dbo.Journal.Dato) AS DRYear," + System.Environment.NewLine;
            // The date is split into parts for grouping: DATENAME(QUARTER) returns the quarter as
            // text, month and weekday names from DATENAME follow the session language, and
            // DATEPART(WEEKDAY) follows the DATEFIRST setting, while ISO_WEEK gives the ISO 8601
            // week regardless of both.
            _commandLine += "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + System.Environment.NewLine;
            _commandLine += "                      MONTH(dbo.Journal.Dato) AS DRMonth," + System.Environment.NewLine;
            _commandLine += "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + System.Environment.NewLine;
            _commandLine += "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + System.Environment.NewLine;
            _commandLine += "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + System.Environment.NewLine;
            _commandLine += "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + System.Environment.NewLine;
            _commandLine += "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + System.Environment.NewLine;
            // DATEDIFF with yyyy counts calendar-year boundaries crossed, not full years: a birth
            // on the last day of one year and a journal entry on the first day of the next give an
            // age of 1. PatientCurrentAge uses the same rule against GETDATE().
            _commandLine += "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + System.Environment.NewLine;
            _commandLine += "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + System.Environment.NewLine;
            _commandLine += "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + System.Environment.NewLine;
            _commandLine += "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + System.Environment.NewLine;
            _commandLine += "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + System.Environment.NewLine;
            // Sex values 1 and 2 map to labels; any other value, NULL included, falls to the ELSE
            // branch and becomes 'Unknown'.
            _commandLine += "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + System.Environment.NewLine;
            _commandLine += "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.BehDato AS DRTreatmentDate, dbo.Journal.ICD10 as DRICD10,Employee.EmployeeNo as EmployeeNo, dbo.Patient.AddressProtection AS AddressProtection " + System.Environment.NewLine;
            // The three inner joins drop any journal row whose PID, BID or RID has no match in
            // Patient, EmployeeSimple or Business, while the left joins to User and ItemCode keep
            // the row and leave the user columns and the ItemCode name NULL.
            _commandLine += "FROM         dbo.Journal INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.Patient ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID  INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + System.Environment.NewLine;
            // BETWEEN includes both ends, so 21900 and 24000 are kept while 21901 and 23999 are
            // not; the parentheses keep the OR inside, so the status and JrRestored conditions
            // apply to both ranges.
            _commandLine += "WHERE     (dbo.Journal.Kode BETWEEN 10000 AND 21900 OR" + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.Kode BETWEEN 24000 AND 31999) AND (dbo.Journal.Status IN ('U', 'F', 'D', 'T'))" + System.Environment.NewLine;
            // A journal row is left out if its ID appears in JrRestored either as JROrg_ID or as
            // JRRestored_ID, so both rows of such a pair are hidden.
            _commandLine += "                      AND Journal.ID not In (Select JROrg_ID from JrRestored)" + System.Environment.NewLine;
            _commandLine += "                      AND Journal.ID not In (Select JRRestored_ID from JrRestored)" + System.Environment.NewLine;


            retVal.CommandLine = _commandLine;
            return retVal;

        }

        /// <summary>
        /// Same projection as PivotDental with DRInvoiced and CustomerNo added and DRICD10 left
        /// out, under a different row filter.
        /// </summary>
        [OpusDB("PivotEconomy", 502, OpusAppVer.Opus71, 2974)]
        public View ViewPivotEconomy()
        {
            var retVal = new View("PivotEconomy",OpusAppVer.Opus71, 2974, "");

            _commandLine = "";
            // Here the line break comes before WITH ENCRYPTION, so the option starts the next
            // line; both placements yield the same statement.
            _commandLine +=  "CREATE VIEW [dbo].[PivotEconomy] \n" + ((SkipEncryption) ? "" : "WITH ENCRYPTION ");
            _commandLine += "AS " + System.Environment.NewLine;
            // Because the WHERE clause below admits only Status 'U', DRType comes out as
            // 'Executed' on every row of this view.
            _commandLine += " SELECT     1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'F' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + System.Environment.NewLine;
            _commandLine += "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + System.Environment.NewLine;
            _commandLine += "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + System.Environment.NewLine;
            _commandLine += "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType,Journal.Fakturert as  DRInvoiced," + System.Environment.NewLine;
            _commandLine += "                      YEAR(dbo.Journal.Dato) AS DRYear," + System.Environment.NewLine;
            _commandLine += "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + System.Environment.NewLine;
            _commandLine += "                      MONTH(dbo.Journal.Dato) AS DRMonth," + System.Environment.NewLine;
            _commandLine += "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + System.Environment.NewLine;
            _commandLine += "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + System.Environment.NewLine;
            _commandLine += "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + System.Environment.NewLine;
            _commandLine += "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + System.Environment.NewLine;
            _commandLine += "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + System.Environment.NewLine;
            _commandLine += "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + System.Environment.NewLine;
            _commandLine += "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + System.Environment.NewLine;
            _commandLine += "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + System.Environment.NewLine;
            _commandLine += "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + System.Environment.NewLine;
            _commandLine += "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + System.Environment.NewLine;
            _commandLine += "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + System.Environment.NewLine;
            _commandLine += "                      dbo.Journal.BehDato AS DRTreatmentDate,Employee.EmployeeNo as EmployeeNo, dbo.CustomerActor.CustomerNo as CustomerNo, dbo.Patient.AddressProtection as AddressProtection " + System.Environment.NewLine;
            _commandLine += "FROM         dbo.Journal INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.Patient  ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID INNER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + System.Environment.NewLine;
            // CustomerActor is left-joined on the patient's ActorID, so a patient without a
            // customer row still appears, with CustomerNo NULL.
            _commandLine += "                      dbo.CustomerActor ON dbo.Patient.ActorID = dbo.CustomerActor.ActorID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + System.Environment.NewLine;
            _commandLine += "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + System.Environment.NewLine;
            // A row needs a positive code, a non-NULL Hon, status 'U', a code outside the seven
            // listed values, and an ID found in neither column of JrRestored; unlike PivotDental,
            // no code range applies beyond Kode > 0.
            _commandLine += "WHERE     (dbo.Journal.Kode > 0) AND (NOT (dbo.Journal.Hon IS NULL)) AND (dbo.Journal.Status = 'U') AND (dbo.Journal.Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005,32010)) AND (dbo.Journal.ID NOT IN (SELECT dbo.JrRestored.JrOrg_ID FROM dbo.JrRestored)) AND (dbo.Journal.ID NOT IN (Select dbo.JrRestored.JrRestored_ID FROM dbo.JrRestored)) " + System.Environment.NewLine;



            retVal.CommandLine = _commandLine;
            return retVal;

        }



    }
}
