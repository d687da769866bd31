/*
 * Builds the CREATE VIEW statements for a set of SQL Server views. Each public method puts the SQL
 * text together in the shared _commandLine field, copies it into a new View object and returns
 * that View without running anything against a database. The first three views share one pattern:
 * BaseBookingObject is joined one-to-one with a subtype table whose key equals BaseBookingID. The
 * period and "FromToday" views add a Period join or a rolling 30-day filter. The two Pivot views
 * flatten Journal rows into labelled reporting columns and can add WITH ENCRYPTION depending on
 * SkipEncryption.
 */
namespace OPUS.DataAccess
{
    using System;
    using OPUS.Main;

    internal partial class OpusView
    {
        /// <summary>
        /// The name string, version and build in the attribute are the same values passed to the
        /// View constructor below, so a change to one should be made in both places.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus71, 2061, OPUS.Main.OpusBuild.General)]
        public View Booking()
        {
            // The fourth argument is a free-text description. The other views in this class pass
            // an empty string there.
            View view = new View("Booking", OpusAppVer.Opus71, 2061, "View with information from basebookingobject and bookingobject");
            // Resetting the shared field first means text left over from an earlier call on this
            // instance is not carried into this statement.
            this._commandLine = "";
            // The whitespace-only first line does not affect the statement, because SQL Server
            // skips leading whitespace before CREATE VIEW.
            this._commandLine = this._commandLine + "           \n";
            this._commandLine = this._commandLine + "CREATE VIEW dbo.Booking\n";
            this._commandLine = this._commandLine + "AS\n";
            // BookingID comes from the subtype table, not from BaseBookingObject.BaseBookingID.
            // The join condition makes the two equal, so either would give the same value.
            this._commandLine = this._commandLine + "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            // End is bracketed because END is a reserved word in T-SQL, and the column name would
            // not parse without the brackets.
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder, \n";
            // These five BaseBookingObject columns appear only in this view. BookingFromToday
            // below otherwise selects the same column list but stops at SMSReminder.
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingModel_ID, dbo.BaseBookingObject.ChangeInWeb, dbo.BaseBookingObject.CancelInWeb, dbo.BaseBookingObject.DeletedByUser_ID, dbo.BaseBookingObject.DeletedDate \n";
            this._commandLine = this._commandLine + "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // With an inner join, only BaseBookingObject rows that also have a BookingObject row
            // with the same ID appear. Base rows that belong to a ghost or a booking model are
            // therefore left out.
            this._commandLine = this._commandLine + "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // Only the text is handed over. Creating the view in the database happens wherever the
            // returned View is consumed.
            view.CommandLine = this._commandLine;
            return view;
        }

        [OpusDB("GhostBooking", 315, OpusAppVer.Opus71, 2745, OPUS.Main.OpusBuild.General)]
        public View GhostBooking()
        {
            // The empty description string matches the other views in this class except Booking.
            View view = new View("GhostBooking", OpusAppVer.Opus71, 2745, "");
            // Assigning the first fragment directly, instead of resetting to "" and appending,
            // also discards any earlier content of the shared field.
            this._commandLine = "CREATE VIEW dbo.GhostBooking\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     dbo.GhostBookingObject.GhostBookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            // In this subtype table the link to another booking is OriginalBooking_ID.
            // BookingObject spells it OriginalBookingID, so the column name differs between the
            // Booking and GhostBooking views.
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.GhostBookingObject.OriginalBooking_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.GhostBookingObject.Actor_ID, dbo.GhostBookingObject.RespEmployee_ID, dbo.GhostBookingObject.GhostType, \n";
            // ExecuteOrder_GUID, WaitinglistCategory_GUID and Difficulty are base-table columns
            // that this view exposes and Booking does not.
            this._commandLine = this._commandLine + "                      dbo.GhostBookingObject.ShortNotice, dbo.GhostBookingObject.Priority, dbo.GhostBookingObject.Notes, dbo.GhostBookingObject.Hidden, dbo.BaseBookingObject.ExecuteOrder_GUID,\n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.WaitinglistCategory_GUID, dbo.BaseBookingObject.Difficulty\n";
            this._commandLine = this._commandLine + "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // The trailing tab characters are whitespace at the end of the statement and do not
            // change the view.
            this._commandLine = this._commandLine + "                      dbo.GhostBookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.GhostBookingObject.GhostBookingID\t\t\t\n";
            view.CommandLine = this._commandLine;
            return view;
        }

        [OpusDB("BookingModel", 320, OpusAppVer.Opus71, 2973, OPUS.Main.OpusBuild.General)]
        public View BookingModel()
        {
            // The build number 2973 here differs from the 2061 and 2745 of the two views above,
            // while the version argument is the same Opus71.
            View view = new View("BookingModel", OpusAppVer.Opus71, 2973, "");
            this._commandLine = "";
            // The leading tabs are ignored by SQL Server, the same as the blank first line in
            // Booking.
            this._commandLine = this._commandLine + "\t\t\tCREATE VIEW dbo.BookingModel\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            // OnlineDescription sits next to the base Description. The first is read from
            // BookingModelObject and the second from BaseBookingObject.
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, dbo.BookingModelObject.OnlineDescription, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.ChangeInWebLimit, dbo.BookingModelObject.Priority, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingModelObject.AutoInvoice \n";
            this._commandLine = this._commandLine + "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // Only base rows keyed by a BookingModelObject row are returned, so ordinary bookings
            // and ghosts do not appear in this view.
            this._commandLine = this._commandLine + "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This attribute carries Opus60 and lists 0 as its build, which is the value to check
        /// whenever the constructor arguments below are changed.
        /// </summary>
        [OpusDB("ViewBookingPeriod", 325, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public View ViewBookingPeriod()
        {
            View view = new View("ViewBookingPeriod", OpusAppVer.Opus60, 4, "");
            this._commandLine = "";
            this._commandLine = this._commandLine + "            CREATE VIEW dbo.ViewBookingPeriod\n";
            this._commandLine = this._commandLine + "AS\n";
            // The view returns only a few booking columns and adds the Period columns, keeping the
            // row narrow for period lookups.
            this._commandLine = this._commandLine + "SELECT     dbo.BookingObject.BookingID, dbo.BookingObject.Status, dbo.BookingObject.Resource_ID, dbo.BaseBookingObject.BookingCode, dbo.BookingObject.Recall_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.Period.PeriodID, dbo.Period.Booking_ID, dbo.Period.Employee_ID, dbo.Period.PeriodStart, dbo.Period.PeriodEnd, dbo.Period.PeriodDuration, \n";
            this._commandLine = this._commandLine + "                      dbo.Period.Pride\n";
            this._commandLine = this._commandLine + "FROM         dbo.BookingObject INNER JOIN\n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject ON dbo.BookingObject.BookingID = dbo.BaseBookingObject.BaseBookingID INNER JOIN\n";
            // The view returns one row per Period row. A booking with three periods appears three
            // times, and a booking with no period does not appear.
            this._commandLine = this._commandLine + "                      dbo.Period ON dbo.BaseBookingObject.BaseBookingID = dbo.Period.Booking_ID\n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// The attribute and the View use the name BookingFromToday, not the method name
        /// ViewBookingFromToday. The view name is what ends up in the database.
        /// </summary>
        [OpusDB("BookingFromToday", 330, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General)]
        public View ViewBookingFromToday()
        {
            View view = new View("BookingFromToday", OpusAppVer.Opus71, 1945, "");
            this._commandLine = "";
            this._commandLine = this._commandLine + "           \n";
            this._commandLine = this._commandLine + "CREATE VIEW dbo.BookingFromToday\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            this._commandLine = this._commandLine + "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject.DeliveryMessageType, dbo.BookingObject.CreatedInWorkScheduleMode, dbo.BookingObject.Deleted_ID, dbo.BookingObject.SMSReminder \n";
            this._commandLine = this._commandLine + "FROM         dbo.BaseBookingObject INNER JOIN\n";
            this._commandLine = this._commandLine + "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";
            // GETDATE() includes the time of day, so the cutoff is exactly 30 days before now. A
            // booking that started 29 days ago is included, one that started 31 days ago is not,
            // and one that started 30 days ago at an earlier hour than now is also excluded.
            this._commandLine = this._commandLine + "WHERE                 dbo.BookingObject.Start >= DATEADD(DAY,-30, GETDATE())\n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// 0x14f is 335, the value that follows 330 in the sequence of the views above. 0x1f4 and
        /// 0x1f6 further down are 500 and 502.
        /// </summary>
        [OpusDB("PeriodFromToday", 0x14f, OpusAppVer.Opus62, 1780, OPUS.Main.OpusBuild.General)]
        public View ViewPeriodFromToday()
        {
            View view = new View("PeriodFromToday", OpusAppVer.Opus62, 1780, "");
            this._commandLine = "";
            this._commandLine = this._commandLine + "           \n";
            // Square brackets quote the schema and view names. For these names they change
            // nothing, but they let the same pattern work for names that need quoting.
            this._commandLine = this._commandLine + " CREATE VIEW [dbo].[PeriodFromToday] \n";
            this._commandLine = this._commandLine + " AS \n";
            // The columns are unqualified, which works because Period is the only table in the
            // FROM clause.
            this._commandLine = this._commandLine + " SELECT     PeriodID, Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride \n";
            this._commandLine = this._commandLine + " FROM         dbo.Period \n";
            // This is the same rolling 30-day window as BookingFromToday, applied to PeriodStart.
            // For example, a period that started 10 days ago is kept and one that started 40 days
            // ago is dropped.
            this._commandLine = this._commandLine + " WHERE     (PeriodStart >= DATEADD(DAY,-30, GETDATE())) \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This view is built at version Opus71, build 2974, the same pair PivotEconomy uses.
        /// </summary>
        [OpusDB("PivotDental", 0x1f4, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotDental()
        {
            View view = new View("PivotDental", OpusAppVer.Opus71, 2974, "");
            // The trailing space keeps the view name separated from whichever of "WITH ENCRYPTION"
            // or "AS" is appended next.
            this._commandLine = "CREATE VIEW [dbo].[PivotDental] ";
            // When SkipEncryption is false, the clause makes SQL Server store the view definition
            // so that catalog functions such as OBJECT_DEFINITION do not return it as readable
            // text. The view still returns the same rows.
            if (!SkipEncryption)
            {
                this._commandLine = this._commandLine + "WITH ENCRYPTION ";
            }
            // Environment.NewLine is used from here on, while the booking views use "\n". SQL
            // Server accepts either as a line break.
            this._commandLine = this._commandLine + "AS " + Environment.NewLine;
            // Count is the constant 1, so summing it in a pivot gives a row count. The WHERE
            // clause keeps only statuses U, F, D and T, so the 'Planned' and 'Unknown' branches
            // cannot occur here. The treatment group falls back to dbo.GetNameFromKode(Kode) when
            // the left join finds no ItemCode row and FullName is NULL.
            this._commandLine = this._commandLine + "SELECT    1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'T' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + Environment.NewLine;
            // Fordeling codes that are not listed fall through ELSE and are shown as their raw
            // stored value rather than a label.
            this._commandLine = this._commandLine + "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      YEAR(dbo.Journal.Dato) AS DRYear," + Environment.NewLine;
            // DATENAME returns month and weekday names in the session language, so these text
            // columns can differ between logins with different language settings.
            this._commandLine = this._commandLine + "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      MONTH(dbo.Journal.Dato) AS DRMonth," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + Environment.NewLine;
            // ISO_WEEK numbering does not depend on session settings. The WEEKDAY number on the
            // next line depends on the session's DATEFIRST setting.
            this._commandLine = this._commandLine + "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + Environment.NewLine;
            // DATEDIFF with yyyy counts year boundaries crossed, not full years lived. A patient
            // born on the last day of a year and measured the next day gets 1. PatientCurrentAge
            // below uses the same rule against GETDATE().
            this._commandLine = this._commandLine + "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + Environment.NewLine;
            // The Last*Risk and HealthGroup columns are unqualified, so each name must be unique
            // across the joined tables for the statement to compile.
            this._commandLine = this._commandLine + "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      LastSubscriptionRisk As PatientLastSubscriptionRisk, HealthGroup as PatientHealthGroup, " + Environment.NewLine;
            // For each patient, this takes the most recent Journal row with Kode from 4300 to 4309
            // and keeps the last digit, so Kode 4303 gives 3. If the patient has no such row, the
            // result is NULL.
            this._commandLine = this._commandLine + "                      (SELECT TOP 1 Kode%10 FROM Journal WHERE PID = Patient.ActorID AND Kode >= 4300 AND Kode < 4310 ORDER BY Dato DESC) AS PatientLastRisk," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + Environment.NewLine;
            // Sex values other than 1 and 2, including NULL, are shown as 'Unknown'.
            this._commandLine = this._commandLine + "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + Environment.NewLine;
            // dbo.GetSurfaceString is a database function that is called once per row to turn the
            // Surface value into the DRSurface text.
            this._commandLine = this._commandLine + "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Journal.BehDato AS DRTreatmentDate, dbo.Journal.ICD10 as DRICD10,Employee.EmployeeNo as EmployeeNo, dbo.Patient.AddressProtection AS AddressProtection " + Environment.NewLine;
            this._commandLine = this._commandLine + "FROM         dbo.Journal INNER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Patient ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + Environment.NewLine;
            // The inner joins to Patient, EmployeeSimple and Business drop any journal row whose
            // PID, BID or RID has no matching row in those tables.
            this._commandLine = this._commandLine + "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID  INNER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + Environment.NewLine;
            // The left joins keep journal rows that have no user or item code. In those rows
            // UserFullName and Username are NULL.
            this._commandLine = this._commandLine + "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + Environment.NewLine;
            // BETWEEN is inclusive at both ends. Kode 21900 and 24000 are kept, and everything
            // from 21901 through 23999 is excluded.
            this._commandLine = this._commandLine + "WHERE     (dbo.Journal.Kode BETWEEN 10000 AND 21900 OR" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Journal.Kode BETWEEN 24000 AND 31999) AND (dbo.Journal.Status IN ('U', 'F', 'D', 'T'))" + Environment.NewLine;
            // Journal rows whose ID appears in JrRestored as either JROrg_ID or JRRestored_ID are
            // left out of the pivot.
            this._commandLine = this._commandLine + "                      AND Journal.ID not In (Select JROrg_ID from JrRestored)" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      AND Journal.ID not In (Select JRRestored_ID from JrRestored)" + Environment.NewLine;
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This view uses the same version and build as PivotDental, and its column list is mostly
        /// the same as PivotDental's.
        /// </summary>
        [OpusDB("PivotEconomy", 0x1f6, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotEconomy()
        {
            View view = new View("PivotEconomy", OpusAppVer.Opus71, 2974, "");
            this._commandLine = "";
            // Unlike PivotDental, the name is followed by a newline rather than a space, and that
            // newline separates the name from the optional encryption clause.
            this._commandLine = this._commandLine + "CREATE VIEW [dbo].[PivotEconomy] \n";
            if (!SkipEncryption)
            {
                this._commandLine = this._commandLine + "WITH ENCRYPTION ";
            }
            this._commandLine = this._commandLine + "AS " + Environment.NewLine;
            // The WHERE clause keeps only Status 'U', so DRType is always 'Executed' in this view.
            this._commandLine = this._commandLine + " SELECT     1 AS Count, CASE Journal.Status  WHEN 'D' THEN 'Diagnosis' WHEN 'U' THEN 'Executed' WHEN 'P' THEN 'Planned' WHEN 'F' THEN 'Findings' WHEN 'F' THEN 'Therapy' ELSE 'Unknown' END as DRType, ISNULL(dbo.ItemCode.FullName, dbo.GetNameFromKode(dbo.Journal.Kode)) " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      AS DRTreatmentGroup, dbo.Journal.UtskTekst AS DRPrintoutText, CAST(dbo.Journal.Dato AS DATE) AS DRDate," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      Case(Journal.Fordeling) WHEN 'N' THEN 'Normal' WHEN 'B' THEN 'Children' WHEN 'P' THEN 'Patient 100 %' WHEN 'A' THEN 'Subscription' WHEN 'Ä'" + Environment.NewLine;
            // DRInvoiced exposes Journal.Fakturert. PivotDental does not include this column.
            this._commandLine = this._commandLine + "                      THEN 'Pensioner' ELSE Journal.Fordeling END as DRPaymentType,Journal.Fakturert as  DRInvoiced," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      YEAR(dbo.Journal.Dato) AS DRYear," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATENAME(QUARTER,dbo.Journal.Dato) AS DRQuarter, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      MONTH(dbo.Journal.Dato) AS DRMonth," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATENAME(MONTH,dbo.Journal.Dato) AS DRMonthName, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATEPART(ISO_WEEK, dbo.Journal.Dato) AS DRWeek," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATEPART(WEEKDAY, dbo.Journal.Dato) AS DRDay," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATENAME(WEEKDAY,dbo.Journal.Dato) AS DRDayName," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      DATEPART(HOUR, dbo.Journal.Dato) AS DRHour, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Journal.InternalCode as DRProductCode, dbo.Journal.PriceCode as DRPriceCode, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Journal.TakstID AS DRInsuranceCode, dbo.Journal.DiagnosisCode AS DRInsuranceDiagnosisCode, DATEDIFF(yyyy, Patient.BirthDate, dbo.Journal.Dato) " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      AS PatientAgeAtDRDate,  LastCariesRisk as PatientLastCariesRisk,LastGeneralRisk as PatientLastGeneralRisk,LastParodontitisRisk as PatientLastParodontitisRisk,LastTechnicalRisk as PatientLastTechnicalRisk ," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      LastSubscriptionRisk As PatientLastSubscriptionRisk, HealthGroup as PatientHealthGroup ," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      (SELECT TOP 1 Kode%10 FROM Journal WHERE PID = Patient.ActorID AND Kode >= 4300 AND Kode < 4310 ORDER BY Dato DESC) AS PatientLastRisk," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      CAST(Patient.RegDate as DATE) as PatientRegDate,Cast(RegDeceased as DATE)as PatientRegDeceasedDate ,Cast(Patient.RegQuitted as DATE) as PatientRegQuittedDate, CAst(Patient.RegMoved as DATE) as PatientRegMovedDate," + Environment.NewLine;
            this._commandLine = this._commandLine + "                      Employee.DisplayedName AS EmployeeFullName, dbo.Journal.FkHon AS DRRefPrice, dbo.Journal.Hon AS DRPrice,dbo.Journal.AHon as DRChildrenOrSubscriptionPrice, Patient.DisplayedName AS PatientFullName, DATEDIFF(yyyy, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      Patient.BirthDate, GETDATE()) AS PatientCurrentAge, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      CASE Patient.Sex WHEN 1 THEN 'Male' WHEN 2 THEN 'Female' ELSE 'Unknown' END AS PatientSex, dbo.Journal.Tann AS DRTooth, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.GetSurfaceString(dbo.Journal.Surface) AS DRSurface, Patient.Active AS PatientIsActive, dbo.Patient.City AS PatientCity, " + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Business.DisplayedName AS BusinessName, " + Environment.NewLine;
            // Compared with PivotDental, this line adds CustomerNo and has no DRICD10 column.
            this._commandLine = this._commandLine + "                      dbo.Journal.BehDato AS DRTreatmentDate,Employee.EmployeeNo as EmployeeNo, dbo.CustomerActor.CustomerNo as CustomerNo, dbo.Patient.AddressProtection as AddressProtection " + Environment.NewLine;
            this._commandLine = this._commandLine + "FROM         dbo.Journal INNER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Patient  ON dbo.Journal.PID = Patient.ActorID INNER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.EmployeeSimple AS Employee ON dbo.Journal.BID = Employee.EmployeeLicenseID INNER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.Business ON dbo.Journal.RID = dbo.Business.BusinessLicenseID LEFT JOIN" + Environment.NewLine;
            // Patients without a CustomerActor row still appear, with CustomerNo NULL. A patient
            // with several CustomerActor rows would repeat each journal row once per match.
            this._commandLine = this._commandLine + "                      dbo.CustomerActor ON dbo.Patient.ActorID = dbo.CustomerActor.ActorID LEFT OUTER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.[User] ON dbo.Journal.User_ID = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            this._commandLine = this._commandLine + "                      dbo.ItemCode ON dbo.Journal.Kode = dbo.ItemCode.ItemCodeID" + Environment.NewLine;
            // The WHERE clause keeps executed rows that have a positive Kode and a non-NULL Hon,
            // and drops the seven listed 320xx codes and rows linked to JrRestored. For example, a
            // row with Kode 32003 is dropped, while 32006 is kept if it passes the other tests.
            this._commandLine = this._commandLine + "WHERE     (dbo.Journal.Kode > 0) AND (NOT (dbo.Journal.Hon IS NULL)) AND (dbo.Journal.Status = 'U') AND (dbo.Journal.Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005,32010)) AND (dbo.Journal.ID NOT IN (SELECT dbo.JrRestored.JrOrg_ID FROM dbo.JrRestored)) AND (dbo.Journal.ID NOT IN (Select dbo.JrRestored.JrRestored_ID FROM dbo.JrRestored)) " + Environment.NewLine;
            view.CommandLine = this._commandLine;
            return view;
        }
    }
}
