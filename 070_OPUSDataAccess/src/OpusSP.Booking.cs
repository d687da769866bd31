/*
 * Builds the T-SQL text of the booking stored procedures as CREATE PROCEDURE scripts: a dynamic
 * booking search, booking insert, update and delete, period insert, update and delete, and two
 * booking-model lookups. Every method clears the shared _commandLine field, appends its script
 * line by line with a newline after each piece, and assigns the text to CommandLine of a new SP.
 * That SP gets the name, OpusAppVer value and last number from the method's OpusDB attribute. The
 * field is overwritten by each builder, so a script must be read from the returned object rather
 * than from the field after another builder has run. Some scripts execute other procedures by name
 * (SelectBookingList, SelectBookingByID), and those must exist in the database when the scripts
 * run.
 */
using System;
using System.Linq;
using System.ComponentModel;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Produces the search procedure. Its first result set is always the booking list from
        /// SelectBookingList. Then, for each bit flag set to 1 and in a fixed order, it adds result
        /// sets of related rows: periods, resources, employees, patients, users, treatments,
        /// booking history and SMS. All of these use one shared WHERE clause. Treatment and
        /// BookingHistory each add two sets, so a reader of the results must count sets according
        /// to which flags were passed.
        /// </summary>
        [OpusDB("SelectBookingDynamic", 1800, OpusAppVer.Opus60, 1183)]
        public SP SelectBookingDynamic()
        {
            SP storedProcedure = new SP("SelectBookingDynamic", OpusAppVer.Opus60, 1183);
            // The field still holds whatever the previous builder left in it, so it is reset here;
            // without this the old script would come before CREATE PROCEDURE.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingDynamic" + "\n";
            _commandLine += "@Period bit = 0," + "\n";
            _commandLine += "@Resource bit = 0," + "\n";
            _commandLine += "@Employee bit = 0," + "\n";
            _commandLine += "@Patient bit = 0," + "\n";
            _commandLine += "@User bit = 0," + "\n";
            _commandLine += "@Treatment bit = 0," + "\n";
            _commandLine += "@BookingHistory bit = 0," + "\n";
            _commandLine += "@SMS bit = 0," + "\n";
            _commandLine += "@GetFromDate DateTime = null," + "\n";
            _commandLine += "@GetToDate DateTime = null, " + "\n"; 
            // These two lists have no default, so every call must supply both. They are
            // comma-separated ID lists that are matched as text further down.
            _commandLine += "@EmployeeID varchar(500), " + "\n";
            _commandLine += "@Resources varchar(500)," + "\n";
            _commandLine += "@SearchCriteria tinyint = 0" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "/* " + "\n";
            _commandLine += "Returns: " + "\n";
            _commandLine += "Table 	Booking		always " + "\n";
            _commandLine += "Table	Period		optional" + "\n";
            _commandLine += "Table	Resource	optional" + "\n";
            _commandLine += "Table 	Employee	optional" + "\n";
            _commandLine += "Table 	Patient	optional" + "\n";
            _commandLine += "Table	User		optional" + "\n";
            _commandLine += "Table	Treatment	optional" + "\n";
            _commandLine += "Table	SMS	optional" + "\n";
            _commandLine += "*/ " + "\n"; 
            _commandLine += "SET NOCOUNT ON; " + "\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)" + "\n";
            _commandLine += "DECLARE @ToDateText varchar(25)" + "\n";
            _commandLine += "DECLARE @Where varchar(1000)" + "\n";
            _commandLine += "DECLARE @Select varchar(3000)" + "\n";
            _commandLine += "DECLARE @SelectBooking nvarchar(3000)" + "\n";
            _commandLine += "DECLARE @Params nvarchar(100)" + "\n";
            _commandLine += "\n";
            // The text forms drop the time of day and widen the range to whole days. A from-date
            // on day 5 of month 3 at 14:20 becomes '<year>-3-5 00:00:00', and the to-date gets
            // 23:59:59 instead. Month and day are not zero padded. A null date makes its text
            // null, but a null text is only used when its date is present.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'" + "\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'" + "\n";
            // The two lists are bound as real parameters of the dynamic statements, while the date
            // texts are concatenated into @Where as quoted literals.
            _commandLine += "SET @Params = N'@Resources varchar(500), @EmployeeID varchar(500)'" + "\n";
            _commandLine += "\n";
            // A value of 1 requires a booking to match both the resource list and the employee
            // list. Any other value accepts a match on either list. Doubled quotes are escapes,
            // because @Where is itself a string that is executed later.
            _commandLine += "if(@SearchCriteria = 1)" + "\n";
            _commandLine += "begin" + "\n";
            // Each test wraps the ID and the space-stripped list in commas to force a whole-token
            // match. Resource_ID 12 becomes ',12,' and the list '3, 12' becomes ',3,12,', which
            // matches. The list '112' becomes ',112,' and does not match. With an empty resource
            // list nothing can match under this AND.
            _commandLine += "	SET @Where = ' WHERE (CHARINDEX('','' + CAST(Resource_ID AS varchar(12)) + '','', '','' + REPLACE(@Resources, '' '', '''') + '','') > 0 AND (CHARINDEX('','' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0))'" + "\n";
            _commandLine += "end" + "\n";
            _commandLine += "else" + "\n";
            _commandLine += "begin" + "\n";
            // A null @Resources also fails this <> test and falls into the else branch. That
            // branch accepts any booking that has a resource, or one whose responsible employee is
            // in the list.
            _commandLine += "	if (@Resources <> '')" + "\n"; 
            _commandLine += "		SET @Where = ' WHERE (CHARINDEX('','' + CAST(Resource_ID AS varchar(12)) + '','', '','' + REPLACE(@Resources, '' '', '''') + '','') > 0 OR (CHARINDEX('','' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0))'" + "\n"; 
            _commandLine += "	else" + "\n"; 
            _commandLine += "		SET @Where = ' WHERE (NOT Resource_ID IS NULL OR (CHARINDEX('','' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0))'" + "\n";
            _commandLine += "end" + "\n";
            _commandLine += "\n";
            // At most one date condition is appended. With both dates, Start must fall inside the
            // whole-day range. With only a from-date, Start is bounded from below. With only a
            // to-date, [End] is bounded from above. With neither date, no date filter is applied.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)" + "\n";
            _commandLine += "	SET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''" + "\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)" + "\n";
            _commandLine += "	SET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''" + "\n";
            _commandLine += "	" + "\n";
            _commandLine += "else if ( not @GetToDate is null)" + "\n";
            _commandLine += "	SET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''" + "\n";
            _commandLine += "	" + "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The booking rows come from SelectBookingList, which gets the raw parameters rather
            // than @Where. Its output therefore always comes before any optional result set.
            _commandLine += "Exec SelectBookingList @GetFromDate, @GetToDate, @EmployeeID, @Resources, @SearchCriteria" + "\n";
            _commandLine += "\n";
            _commandLine += "	" + "\n";
            // Each optional block builds a fixed SELECT that joins Booking and appends @Where. The
            // join is required because the WHERE text uses Booking.RespEmployee_ID, Resource_ID
            // and the date columns. The block then runs the result through sp_executesql with both
            // lists bound.
            _commandLine += "	if (@Period  = 1)	" + "\n";
            _commandLine += "		SET @Select = 'SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking FROM (Period INNER JOIN Booking ON Booking_ID = BookingID)  '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "		" + "\n";
            _commandLine += "	" + "\n";
            _commandLine += "	if (@Resource  = 1)	" + "\n";
            _commandLine += "	BEGIN" + "\n";
            _commandLine += "		SET @Select = 'SELECT BookingID, ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN Booking ON Resource_ID = ResourceID '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END" + "\n";
            _commandLine += "		" + "\n";
            _commandLine += "	if (@Employee  = 1)	" + "\n";
            _commandLine += "	BEGIN" + "\n";
            // Employee numbers are padded to four characters: EmployeeNo 7 becomes '00007', and
            // RIGHT keeps '0007'. A five-digit number keeps only its last four digits. The LEFT
            // JOIN keeps bookings with no matching EmployeeActor, giving null ActorID and
            // EmployeeNo for them.
            _commandLine += "		SET @Select = 'SELECT BookingID,  ActorID, RIGHT(''0000'' + Convert(varchar, EmployeeNo), 4) as EmployeeNo FROM Booking  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END" + "\n";
            _commandLine += "	" + "\n";
            _commandLine += "	if (@Patient  = 1)	" + "\n";
            _commandLine += "	BEGIN" + "\n";
            // Only bookings whose Actor_ID is a MainActor that also has a CustomerActor row
            // produce patient rows.
            _commandLine += "		SET @Select = 'SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName FROM MainActor as MA INNER JOIN CustomerActor AS CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON Actor_ID = MA.ActorID '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "	if (@User = 1)	" + "\n";
            _commandLine += "	BEGIN" + "\n";
            // User is bracketed because USER is a reserved word in T-SQL.
            _commandLine += "		SET @Select = 'SELECT BookingID,  UserID, ShortName FROM [User] INNER JOIN Booking ON RegByUser_ID = UserID '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END" + "\n";
            _commandLine += "			" + "\n";
            _commandLine += "	if (@Treatment = 1)	" + "\n";
            _commandLine += "	BEGIN" + "\n";
            // An empty Name is replaced by the first 20 characters of Text, and a run of spaces
            // stands in when Text is null. For example, Name '' with Text 'Crown preparation upper
            // left' yields 'Crown preparation up'. A null Name is not equal to '', so it stays
            // null.
            _commandLine += "		SET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN ' + '''''' + ' THEN SUBSTRING(ISNULL(Treatment.Text, ' + '''                    ''' + '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID '" + "\n";
            _commandLine += "		SET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID  '" + "\n";
            _commandLine += "		SET @Select = @Select + ' INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID '" + "\n";
            _commandLine += "		SET @Select = @Select + ' INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID '" + "\n";
            // Because every join is inner, a booking treatment appears only if its Treatment, its
            // TreatmentCode, an ItemCode with the same ID and that ItemCode's group all exist.
            _commandLine += "		SET @Select = @Select + ' INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID '" + "\n";
            _commandLine += "		SET @Select = @Select + ' INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID '" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where " + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "" + "\n";
            // The second treatment set lists the same booking-treatment links with their Journal
            // record found through DentalRecord_ID, and renames several Journal columns. Links
            // without a matching Journal row are dropped by the inner join.
            _commandLine += "		SET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  '" + "\n";
            _commandLine += "		SET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID '" + "\n";
            _commandLine += "		SET @Select = @Select + ' INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID '" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where " + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "	END" + "\n";
            // The first set holds history rows where a selected booking is the old side, and the
            // second holds rows where it is the new side. A history row whose two bookings are
            // both selected appears in both sets.
            _commandLine += "	if (@BookingHistory = 1)	" + "\n";
            _commandLine += "	BEGIN	" + "\n";
            _commandLine += "		SET @Select = 'SELECT BookingHistory.* FROM BookingHistory INNER JOIN Booking ON Booking.BookingID = BookingHistory.OldBooking_ID  '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "		SET @Select = 'SELECT BookingHistory.* FROM BookingHistory INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID  '" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where" + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "			if (@SMS = 1)	" + "\n";
            _commandLine += "	BEGIN	" + "\n";
            // SMS rows come through lnkBookingSMS, so a booking linked to several messages yields
            // one row per message.
            _commandLine += "		SET @Select = 'SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status '" + "\n";
            _commandLine += "		SET @Select = @Select + ' FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  '" + "\n";
            _commandLine += "		SET @Select = @Select + ' INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID '" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "		SET @SelectBooking = @Select + @Where " + "\n";
            _commandLine += "		EXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID" + "\n";
            _commandLine += "	END	" + "\n";
            _commandLine += "			" + "\n";
            _commandLine += "	" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "RETURN" + "\n";

            // The finished script goes onto the SP created at the start of the method. The field
            // keeps this text until the next builder clears it.
            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces the insert procedure. It writes one booking as a BaseBookingObject row and a
        /// BookingObject row that share the new identity value, inside one transaction. It then
        /// returns the booking by calling SelectBookingByID.
        /// </summary>
        [OpusDB("InsertBooking", 1810, OpusAppVer.Opus71, 2598)]
        public SP InsertBooking()
        {
            SP storedProcedure = new SP("InsertBooking", OpusAppVer.Opus71, 2598);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBooking" + "\n";
            _commandLine += "( " + "\n";
            _commandLine += "@Business_ID int," + "\n";
            _commandLine += "@OriginalBookingID int = null," + "\n";
            _commandLine += "@BookingDuration_ID int," + "\n";
            _commandLine += "@Meeting_ID int," + "\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier," + "\n";
            _commandLine += "@RegByUser_ID int," + "\n";
            _commandLine += "@RegDate datetime = null," + "\n";
            _commandLine += "@RevDate smalldatetime = null," + "\n";
            _commandLine += "@Duration int," + "\n";
            _commandLine += "@AllDayEvent bit," + "\n";
            _commandLine += "@IsRecurring bit," + "\n";
            _commandLine += "@Description varchar(500), " + "\n";
            _commandLine += "@BookingCode int," + "\n";
            _commandLine += "@Busy bit," + "\n";
            _commandLine += "@Private bit," + "\n";
            _commandLine += "@Actor_ID int," + "\n";
            _commandLine += "@RespEmployee_ID int, " + "\n";
            _commandLine += "@Recall_GUID uniqueidentifier," + "\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier," + "\n";
            _commandLine += "@Resource_ID int," + "\n";
            _commandLine += "@Start smalldatetime," + "\n";
            _commandLine += "@End smalldatetime," + "\n";
            _commandLine += "@Status smallint, " + "\n";
            _commandLine += "@SetToBeCalled bit, " + "\n";
            _commandLine += "@Called bit, " + "\n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null," + "\n";
            _commandLine += "@QuickCallSystem bit, " + "\n";
            // This parameter has no default, so callers must always pass a value for it, null
            // included.
            _commandLine += "@PatientHasArrived DateTime, " + "\n";
            _commandLine += "@DeliveryMessageType smallint, " + "\n";
            _commandLine += "@CreatedInWorkScheduleMode bit, " + "\n";
            _commandLine += "@Deleted_ID int, " + "\n";
            _commandLine += "@SMSReminder bit, " + "\n";
            _commandLine += "@BookingModel_ID int = null, " + "\n";
            _commandLine += "@ChangeInWeb bit = 0, " + "\n";
            _commandLine += "@CancelInWeb bit = 0 " + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS " + "\n";
            // Row-count messages stay on here, unlike the search procedures, which set NOCOUNT ON.
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "" + "\n";
            _commandLine += "DECLARE @ID as int" + "\n";
            _commandLine += "" + "\n";
            // Omitted dates take the server time; an explicit value is kept. RevDate is a
            // smalldatetime, so the time is rounded to the minute: 10:15:31 is stored as 10:16.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
            _commandLine += "" + "\n";
            // With XACT_ABORT on, a runtime error in the second insert rolls back the first insert
            // too, instead of leaving a base row without its BookingObject row.
            _commandLine += "SET XACT_ABORT ON; " + "\n";
            _commandLine += "BEGIN TRAN" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "INSERT INTO BaseBookingObject" + "\n";
            _commandLine += "	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private, BookingModel_ID, ChangeInWeb, CancelInWeb)" + "\n";
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @BookingModel_ID, @ChangeInWeb, @CancelInWeb)" + "\n";
            _commandLine += "" + "\n";
            // @ID keeps the new BaseBookingObject identity for the final SelectBookingByID call,
            // which runs after the second insert.
            _commandLine += "SET @ID = @@Identity" + "\n"; 
            _commandLine += "" + "\n";
            // When no original is given, the new booking refers to itself as its original. A
            // caller can pass another booking's ID to store that value instead.
            _commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END" + "\n";
            _commandLine += "" + "\n";            
            _commandLine += "INSERT INTO BookingObject" + "\n";
            _commandLine += "	(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived, DeliveryMessageType, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder)" + "\n";
            // No insert runs between the first INSERT and this one, so @@Identity still holds the
            // BaseBookingObject ID. BookingID therefore equals BaseBookingID.
            _commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived, @DeliveryMessageType, @CreatedInWorkScheduleMode, @Deleted_ID, @SMSReminder)" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "COMMIT TRAN" + "\n";
            _commandLine += "" + "\n";
            // The booking is returned only after COMMIT, through SelectBookingByID with the
            // captured @ID.
            _commandLine += "Exec SelectBookingByID @ID" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces the update procedure, which uses TS_Booking as a concurrency check. The
        /// BaseBookingObject update matches only when the caller's timestamp equals the stored one.
        /// The BookingObject update runs only if that first update changed a row.
        /// </summary>
        [OpusDB("UpdateBooking", 1820, OpusAppVer.Opus71, 2598)]
        public SP UpdateBooking()
        {
            SP storedProcedure = new SP("UpdateBooking", OpusAppVer.Opus71, 2598);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateBooking" + "\n";
            _commandLine += "(" + "\n";
            _commandLine += "@BookingID int," + "\n";
            _commandLine += "@TS_Booking timestamp," + "\n";
            _commandLine += "@Business_ID int," + "\n";
            _commandLine += "@BookingDuration_ID int," + "\n";
            _commandLine += "@Meeting_ID int," + "\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier," + "\n";
            _commandLine += "@RevDate smalldatetime = null," + "\n";
            _commandLine += "@Duration int," + "\n";
            _commandLine += "@AllDayEvent bit," + "\n";
            _commandLine += "@IsRecurring bit," + "\n";
            _commandLine += "@Description varchar(500), " + "\n";
            _commandLine += "@BookingCode int," + "\n";
            _commandLine += "@Busy bit," + "\n";
            _commandLine += "@Private bit," + "\n";
            _commandLine += "@Actor_ID int," + "\n";
            _commandLine += "@RespEmployee_ID int, " + "\n";
            _commandLine += "@Recall_GUID uniqueidentifier," + "\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier," + "\n";
            _commandLine += "@Resource_ID int," + "\n";
            _commandLine += "@Start smalldatetime," + "\n";
            _commandLine += "@End smalldatetime," + "\n";
            _commandLine += "@Status smallint, " + "\n";
            _commandLine += "@SetToBeCalled bit, " + "\n";
            _commandLine += "@Called bit, " + "\n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null," + "\n";
            _commandLine += "@QuickCallSystem bit, " + "\n";
            _commandLine += "@PatientHasArrived DateTime, " + "\n";
            _commandLine += "@DeliveryMessageType smallint, " + "\n";
            _commandLine += "@CreatedInWorkScheduleMode bit, " + "\n";
            _commandLine += "@Deleted_ID int, " + "\n";
            _commandLine += "@SMSReminder bit, " + "\n";
            _commandLine += "@BookingModel_ID int = null, " + "\n";
            _commandLine += "@ChangeInWeb bit = 0, " + "\n";
            _commandLine += "@CancelInWeb bit = 0, " + "\n";
            _commandLine += "@DeletedByUser_ID int = null, " + "\n";
            _commandLine += "@DeletedDate smalldatetime = null " + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "" + "\n";
            // RevDate is always replaced by the current time, so any value the caller passes is
            // ignored.
            _commandLine += "set @RevDate = getDate()" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "BEGIN TRAN" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "UPDATE BaseBookingObject" + "\n";
            _commandLine += "	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, " + "\n";
            _commandLine += "	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, " + "\n";
            _commandLine += "	IsRecurring = @IsRecurring, [Description] = @Description, " + "\t" + "BookingCode = @BookingCode, Busy = @Busy, Private = @Private," + "\n";
            // DeletedByUser_ID and DeletedDate default to null, so an update that omits them
            // clears any values already stored.
            _commandLine += "	BookingModel_ID = @BookingModel_ID, ChangeInWeb = @ChangeInWeb, CancelInWeb = @CancelInWeb, DeletedByUser_ID = @DeletedByUser_ID, DeletedDate = @DeletedDate" + "\n";
            _commandLine += "	WHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking" + "\n";
            _commandLine += "" + "\n";
            // @@ROWCOUNT still refers to the BaseBookingObject update. Zero means the booking is
            // missing or its TS_Booking no longer matches, and then BookingObject is left
            // unchanged.
            _commandLine += "IF @@ROWCOUNT > 0" + "\n";
            _commandLine += "UPDATE BookingObject" + "\n";
            _commandLine += "	SET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID," + "\n";
            _commandLine += "	Resource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called," + "\n";
            _commandLine += "	AnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived, " + "\n";
            _commandLine += "	DeliveryMessageType = @DeliveryMessageType, CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, " + "\n";
            _commandLine += "	SMSReminder = @SMSReminder" + "\n";
            _commandLine += "	WHERE BookingID = @BookingID" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "COMMIT TRAN" + "\n";
            _commandLine += "" + "\n";
            // The stored row is selected even when the timestamp check failed. A caller can use
            // the row counts, which are enabled here, to tell the two cases apart.
            _commandLine += "Exec SelectBookingByID @BookingID" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }


        /// <summary>
        /// Produces the delete procedure. Inside one transaction it checks the booking ID and
        /// timestamp, relinks the BookingHistory rows that reference the booking, and then deletes
        /// the booking's two rows.
        /// </summary>
        [OpusDB("DeleteBooking", 1830, OpusAppVer.Opus60, 1341)]
        public SP DeleteBooking()
        {
            SP storedProcedure = new SP("DeleteBooking", OpusAppVer.Opus60, 1341);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteBooking" + "\n";
            _commandLine += "(" + "\n";
            _commandLine += "	@BookingID int," + "\n";
            _commandLine += "	@TS_Booking timestamp," + "\n";
            _commandLine += "	@BookingHistoryNewBookingID int = 0" + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "BEGIN TRAN" + "\n";
            // updlock and holdlock keep the checked row locked until the transaction ends, so
            // TS_Booking cannot change between this check and the final delete. A missing row or a
            // stale timestamp rolls back and returns with nothing deleted.
            _commandLine += "if not exists(select BaseBookingID from BaseBookingObject with (updlock, holdlock) where BaseBookingID = @BookingID And TS_Booking = @TS_Booking)" + "\n";
            _commandLine += "begin" + "\n";
            _commandLine += "	ROLLBACK TRAN" + "\n";
            _commandLine += "	RETURN" + "\n";
            _commandLine += "end" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "--Kontrollera om äldre bookinghistory finns " + "\n";
            _commandLine += "--(alltid föregående bookinghistory som tas bort [NewBooking_ID = @BookingID]" + "\n";
            _commandLine += "-- Om det inte finns så ta en nyare om det finns någon alls [OldBooking_ID = @BookingID])" + "\n";
            // When the booking has a predecessor row (it is NewBooking_ID), any successor rows are
            // first repointed to that predecessor. With rows A to B and B to C, deleting B with
            // parameter 0 updates B to C into A to C, and then deletes A to B. With a nonzero
            // parameter X, A to B becomes A to X instead of being deleted.
            _commandLine += "if exists(select BookingHistoryID from BookingHistory where NewBooking_ID = @BookingID)" + "\n";
            _commandLine += "begin" + "\n";
            _commandLine += "	--om nyare bookinghistory finns [OldBooking_ID = @BookingID]" + "\n";
            _commandLine += "	--ändra referens till en äldre Booking" + "\n";
            _commandLine += "	if exists(select BookingHistoryID from BookingHistory where OldBooking_ID = @BookingID)" + "\n";
            _commandLine += "	begin" + "\n";
            _commandLine += "		--Flytta OldBooking_ID från äldre BookingHistory till nyare BookingHistory innan den äldre tas bort" + "\n";
            _commandLine += "		update BookingHistory set OldBooking_ID = (SELECT OldBooking_ID FROM BookingHistory WHERE NewBooking_ID = @BookingID) where OldBooking_ID = @BookingID" + "\n";
            _commandLine += "	end" + "\n";
            _commandLine += "	if (@BookingHistoryNewBookingID <> 0)" + "\n";
            _commandLine += "		update BookingHistory set NewBooking_ID = @BookingHistoryNewBookingID where NewBooking_ID = @BookingID" + "\n";
            _commandLine += "	else" + "\n";
            _commandLine += "		DELETE BookingHistory WHERE NewBooking_ID = @BookingID" + "\n";
            _commandLine += "end" + "\n";
            // When the booking is only an old side, its successor rows take
            // @BookingHistoryNewBookingID as their old side, or are deleted when it is 0. With no
            // history rows at all, nothing here changes.
            _commandLine += "else if exists(select BookingHistoryID from BookingHistory where OldBooking_ID = @BookingID)" + "\n";
            _commandLine += "begin " + "\n";
            _commandLine += "	if (@BookingHistoryNewBookingID <> 0)" + "\n";
            _commandLine += "		update BookingHistory set OldBooking_ID = @BookingHistoryNewBookingID where OldBooking_ID = @BookingID" + "\n";
            _commandLine += "	else" + "\n";
            _commandLine += "		DELETE BookingHistory WHERE OldBooking_ID = @BookingID" + "\n";
            _commandLine += "end" + "\n";
            _commandLine += "--else inga bookinghistory finns för denna bokning... " + "\n";
            _commandLine += "" + "\n";
            // The rows are removed in the reverse of the order InsertBooking writes them. The base
            // row delete repeats the timestamp condition that the locked check already confirmed.
            _commandLine += "DELETE FROM BookingObject" + "\n";
            _commandLine += "WHERE BookingID = @BookingID" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "DELETE FROM BaseBookingObject" + "\n";
            _commandLine += "WHERE BaseBookingID = @BookingID And TS_Booking = @TS_Booking" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "COMMIT TRAN" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

         

        /// <summary>
        /// Produces the period insert procedure. It adds one Period row and returns it together
        /// with its booking's TS_Booking. The LEFT JOIN returns the period even when no Booking row
        /// matches.
        /// </summary>
        [OpusDB("InsertPeriod", 1840, OpusAppVer.Opus60, 0)]
        public SP InsertPeriod()
        {
            SP storedProcedure = new SP("InsertPeriod", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[InsertPeriod]" + "\n";
            _commandLine += "( " + "\n";
            _commandLine += "@Booking_ID int," + "\n";
            _commandLine += "@Employee_ID int, " + "\n";
            _commandLine += "@PeriodStart smalldatetime," + "\n";
            _commandLine += "@PeriodEnd smalldatetime," + "\n";
            _commandLine += "@PeriodDuration int," + "\n";
            _commandLine += "@Pride smallint" + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "" + "\n";
            _commandLine += "INSERT INTO Period" + "\n";
            _commandLine += "	(Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride)" + "\n";
            _commandLine += "VALUES(@Booking_ID, @Employee_ID, @PeriodStart, @PeriodEnd, @PeriodDuration, @Pride)" + "\n";
            _commandLine += "" + "\n";
            // The INSERT just above is the last identity-generating statement, so @@Identity here
            // is the new PeriodID.
            _commandLine += "SELECT P.*, B.TS_Booking FROM Period AS P LEFT JOIN Booking AS B ON P.Booking_ID = B.BookingID WHERE P.PeriodID = @@Identity" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces the period update procedure. A row changes only when both PeriodID and
        /// Booking_ID match, and Booking_ID is not in the SET list, so a period stays on its
        /// booking. A mismatched pair updates nothing.
        /// </summary>
        [OpusDB("UpdatePeriod", 1850, OpusAppVer.Opus60, 1177)]
        public SP UpdatePeriod()
        {
            SP storedProcedure = new SP("UpdatePeriod", OpusAppVer.Opus60, 1177);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePeriod" + "\n";
            _commandLine += "(" + "\n";
            _commandLine += "@PeriodID int," + "\n";
            _commandLine += "@Booking_ID int," + "\n";
            _commandLine += "@PeriodStart smalldatetime," + "\n";
            _commandLine += "@PeriodEnd smalldatetime," + "\n";
            _commandLine += "@PeriodDuration int," + "\n";
            _commandLine += "@Pride int" + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "" + "\n";
            _commandLine += "UPDATE Period" + "\n";
            _commandLine += "	SET PeriodStart = @PeriodStart, PeriodEnd = @PeriodEnd, PeriodDuration = @PeriodDuration, Pride = @Pride" + "\n";
            _commandLine += "	WHERE PeriodID = @PeriodID AND Booking_ID = @Booking_ID" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces the period delete procedure, which removes the row only when the period ID and
        /// booking ID match and returns no result set.
        /// </summary>
        [OpusDB("DeletePeriod", 1860, OpusAppVer.Opus60,1177)]
        public SP DeletePeriod()
        {
            SP storedProcedure = new SP("DeletePeriod", OpusAppVer.Opus60, 1177);
            _commandLine = "";
            _commandLine += "	CREATE PROCEDURE dbo.DeletePeriod" + "\n";
            _commandLine += "(" + "\n";
            _commandLine += "	@PeriodID int," + "\n";
            _commandLine += "	@Booking_ID int" + "\n";
            _commandLine += ")" + "\n";
            _commandLine += "AS" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "DELETE FROM Period" + "\n";
            _commandLine += "WHERE PeriodID = @PeriodID AND Booking_ID = @Booking_ID" + "\n";

            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces a procedure that returns every BookingModel row in ascending Priority order as
        /// a single result set. SELECT * means the columns follow the table definition.
        /// </summary>
        [OpusDB("SelectBookingModelList", 1960, OpusAppVer.Opus71, 2120)]
        public SP SelectBookingModelList()
        {
            SP storedProcedure = new SP("SelectBookingModelList", OpusAppVer.Opus71, 2120);
            _commandLine = "";
            _commandLine += "	CREATE PROCEDURE dbo.SelectBookingModelList" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "AS" + "\n";
            _commandLine += "/*" + "\n";
            _commandLine += "Returns:" + "\n";
            _commandLine += "Table 	BookingModel" + "\n";
            _commandLine += "*/" + "\n";
            _commandLine += "SET NOCOUNT ON;" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "	SELECT * " + "\n";
            _commandLine += "	FROM BookingModel" + "\n";
            _commandLine += "ORDER BY Priority ASC" + "\n";
            _commandLine += "RETURN" + "\n";
            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }

        /// <summary>
        /// Produces a procedure that returns the BookingModel row with the given ID, or an empty
        /// result set when no row has that ID.
        /// </summary>
        [OpusDB("SelectBookingModelByID", 1970, OpusAppVer.Opus60, 0)]
        public SP SelectBookingModelByID()
        {
            SP storedProcedure = new SP("SelectBookingModelByID", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "	CREATE PROCEDURE dbo.SelectBookingModelByID" + "\n";
            _commandLine += "@BookingModelID int" + "\n";
            _commandLine += "AS" + "\n";
            _commandLine += "/*" + "\n";
            _commandLine += "Returns:" + "\n";
            _commandLine += "Table 	BookingModel" + "\n";
            _commandLine += "*/" + "\n";
            _commandLine += "SET NOCOUNT ON;" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "	SELECT * " + "\n";
            _commandLine += "	FROM BookingModel" + "\n";
            _commandLine += "	WHERE BookingModelID = @BookingModelID" + "\n";
            _commandLine += "RETURN" + "\n";
            storedProcedure.CommandLine = _commandLine;
            return storedProcedure;
        }
    }
}
