/*
 * Builds the T-SQL text of CREATE PROCEDURE scripts for dbo.InsertBooking, dbo.UpdateBooking and
 * dbo.InsertPreblock, one method per script, each returned inside an SP object. Each method tags
 * itself with an OpusDB attribute and passes the same procedure name and from/to OpusAppVer and
 * build pairs to the SP constructor. Every method clears the shared _commandLine field, appends
 * the script a line at a time, then copies the finished text into sp.CommandLine. Because the
 * field is shared, a script is only complete once its method has returned, and the next call
 * overwrites it. Nothing here runs SQL; the caller executes the returned text.
 */
using System;
using OPUS.Main;
using OPUS.DataAccess;

namespace OPUS.DataAccess
{

	internal partial class OpusSP
	{
		// --[ InsertBooking ] 2007-05-28 11:25-----------------------------------------------
		[OpusDB("InsertBooking", 1810, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2584)] 
		public SP InsertBooking2584()
		{
			// The from pair (Opus71, 1945) and to pair (Opus71, 2584) repeat the OpusDB
			// attribute's arguments; if one is edited, the other has to match or the two will
			// describe different upgrade steps.
			SP sp = new SP("InsertBooking", OpusAppVer.Opus71, 1945, "", OpusAppVer.Opus71, 2584);	// "field" att den upgraderade till
			// Clearing the shared field first is needed because every later line appends with +=;
			// without it the text left by the previous builder call would come before this CREATE
			// statement.
			this._commandLine = "";

			// The script uses CREATE rather than ALTER, so SQL Server only accepts it where
			// dbo.InsertBooking does not already exist in the target database.
			this._commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
			this._commandLine += "( \n";
			this._commandLine += "@Business_ID int,\n";
			// A caller that omits @OriginalBookingID gets a booking that points to itself; the
			// null is replaced by the new identity once the base row exists.
			this._commandLine += "@OriginalBookingID int = null,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RegByUser_ID int,\n";
			// @RegDate and @RevDate are optional; when left null they are filled with the server
			// time before the transaction starts.
			this._commandLine += "@RegDate smalldatetime = null,\n";
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			// SQL Server cuts a longer value passed to a varchar(300) parameter down to 300
			// characters when it is bound, so the stored description never exceeds that length.
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			// smalldatetime keeps only whole minutes, so a start of 10:15:29 is stored as 10:15
			// and 10:15:30 as 10:16.
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			this._commandLine += "@Deleted_ID int, \n";
			this._commandLine += "@SMSReminder bit, \n";
			// These three parameters have defaults, so callers that do not send them still match
			// the procedure; the two flags then insert as 0 and the model id as null.
			this._commandLine += "@BookingModel_ID int = null, \n";
			this._commandLine += "@ChangeInWeb bit = 0, \n";
			this._commandLine += "@CancelInWeb bit = 0 \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			// With NOCOUNT OFF the server sends a row-count message for each INSERT ahead of the
			// result set from SelectBookingByID.
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			this._commandLine += "DECLARE @ID as int\n";
			this._commandLine += "\n";
			// getDate() is evaluated separately for each line, so the two defaults can differ by a
			// few milliseconds, and both round to the minute in smalldatetime.
			this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			this._commandLine += "\n";

			// XACT_ABORT ON makes any run-time error roll back the whole transaction. Either both
			// the BaseBookingObject row and the BookingObject row are written, or neither is.
			this._commandLine += "SET XACT_ABORT ON; \n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "INSERT INTO BaseBookingObject\n";
			this._commandLine += "	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private, BookingModel_ID, ChangeInWeb, CancelInWeb)\n";
			this._commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @BookingModel_ID, @ChangeInWeb, @CancelInWeb)\n";
			this._commandLine += "\n";

			// The new base id is saved in @ID at this point because @@Identity describes only the
			// latest insert in the session, and the booking has to be looked up by this id after
			// the second insert.
			this._commandLine += "SET @ID = @@Identity\n";
			this._commandLine += "\n";

			// Worked case: if the base insert produced identity 500 and no @OriginalBookingID was
			// passed, OriginalBookingID becomes 500. If the caller passed 420, it stays 420 and
			// links the new row to that booking.
			this._commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END\n";
			this._commandLine += "\n";

			this._commandLine += "INSERT INTO BookingObject\n";
			this._commandLine += "	(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived, DeliveryMessageType, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder)\n";
			// BookingID is taken from @@Identity as it stands right after the base insert, which
			// ties the BookingObject row to the same id as its BaseBookingObject row.
			this._commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived, @DeliveryMessageType, @CreatedInWorkScheduleMode, @Deleted_ID, @SMSReminder)\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The saved @ID is used here rather than @@Identity, and the call runs after COMMIT.
			// The caller therefore receives the committed booking as a result set.
			this._commandLine += "Exec SelectBookingByID @ID\n";

			// The returned SP holds only the generated text; running it against a database is left
			// to whoever receives the object.
			sp.CommandLine = this._commandLine;
			return sp;
		}

		// --[ InsertBooking ] 2007-08-14 13:25-----------------------------------------------
		[OpusDB("InsertBooking", 1810, OpusAppVer.Opus71, 2584, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)] 
		public SP InsertBooking2598()
		{
			// Upgrades InsertBooking from build 2584 to 2598 of Opus71. The script body matches
			// InsertBooking2584 except for the type of @RegDate.
			SP sp = new SP("InsertBooking", OpusAppVer.Opus71, 2584, "", OpusAppVer.Opus71, 2598);	// "field" att den upgraderade till
			// Reset for the same reason as in every builder: the field still holds whatever the
			// previous call produced.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
			this._commandLine += "( \n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@OriginalBookingID int = null,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RegByUser_ID int,\n";
			// @RegDate is datetime here instead of smalldatetime, so a caller's value reaches the
			// INSERT with seconds and milliseconds. How much of that survives depends on the
			// RegDate column's own type.
			this._commandLine += "@RegDate datetime = null,\n";
			// @RevDate stays smalldatetime, so a defaulted RevDate is still rounded to the minute
			// while RegDate is not.
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			this._commandLine += "@Deleted_ID int, \n";
			this._commandLine += "@SMSReminder bit, \n";
			this._commandLine += "@BookingModel_ID int = null, \n";
			this._commandLine += "@ChangeInWeb bit = 0, \n";
			this._commandLine += "@CancelInWeb bit = 0 \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			this._commandLine += "DECLARE @ID as int\n";
			this._commandLine += "\n";
			// Both defaults use the server clock, not the client's.
			this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			this._commandLine += "\n";

			// XACT_ABORT ON ties the two inserts together exactly as in InsertBooking2584.
			this._commandLine += "SET XACT_ABORT ON; \n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "INSERT INTO BaseBookingObject\n";
			this._commandLine += "	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private, BookingModel_ID, ChangeInWeb, CancelInWeb)\n";
			this._commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @BookingModel_ID, @ChangeInWeb, @CancelInWeb)\n";
			this._commandLine += "\n";

			// @ID is captured before the second insert for the closing SelectBookingByID call.
			this._commandLine += "SET @ID = @@Identity\n";
			this._commandLine += "\n";

			// A null @OriginalBookingID again becomes the booking's own new id.
			this._commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END\n";
			this._commandLine += "\n";

			this._commandLine += "INSERT INTO BookingObject\n";
			this._commandLine += "	(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived, DeliveryMessageType, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder)\n";
			// The BookingObject row reuses the base row's identity as its BookingID.
			this._commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived, @DeliveryMessageType, @CreatedInWorkScheduleMode, @Deleted_ID, @SMSReminder)\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The caller gets the newly created booking back as a result set after the commit.
			this._commandLine += "Exec SelectBookingByID @ID\n";

			sp.CommandLine = this._commandLine;
			return sp;
		}


		// --[ UpdateBooking ] 2004-03-16 12:16-----------------------------------------------
		[OpusDB("UpdateBooking", 1820, OpusAppVer.Opus60, 1526, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1679)]
		public SP UpdateBooking1679()
		{
			// The from and to releases here are Opus60 build 1526 and Opus62 build 1679.
			SP sp = new SP("UpdateBooking", OpusAppVer.Opus60, 1526, "",	OpusAppVer.Opus62, 1679);	// "field" att den upgraderade till
			// Clears the shared buffer before building this script.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.UpdateBooking\n";
			this._commandLine += "(\n";
			this._commandLine += "@BookingID int,\n";
			// @TS_Booking is the row's timestamp (rowversion) as the caller last read it; it is
			// compared in the WHERE clause to detect a change made since that read.
			this._commandLine += "@TS_Booking timestamp,\n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			// This parameter is accepted but always replaced with getDate(), so any value the
			// caller sends is ignored.
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			// This procedure has no @SMSReminder parameter, so the SMSReminder column is left
			// untouched by this UpdateBooking.
			this._commandLine += "@Deleted_ID int \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			// RevDate is always stamped with the server time of the update.
			this._commandLine += "set @RevDate = getDate()\n";
			this._commandLine += "\n";
			// Both UPDATE statements run inside one transaction, so SelectBookingByID after COMMIT
			// sees both tables changed together.
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "UPDATE BaseBookingObject\n";
			this._commandLine += "	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
			this._commandLine += "	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
			this._commandLine += "	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
			// The timestamp check makes the update optimistic. If another session changed the row
			// after the caller read it, TS_Booking no longer matches and zero rows are updated.
			this._commandLine += "	WHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking\n";
			this._commandLine += "\n";

			// @@ROWCOUNT reflects only the statement just before it, so nothing may be inserted
			// between the base UPDATE and this test. When the timestamp did not match, the count
			// is 0 and BookingObject is skipped as well.
			this._commandLine += "IF @@ROWCOUNT > 0\n";
			this._commandLine += "UPDATE BookingObject\n";
			this._commandLine += "	SET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID,\n";
			this._commandLine += "	Resource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called,\n";
			this._commandLine += "	AnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived, DeliveryMessageType = @DeliveryMessageType, CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID\n";
			// BookingObject is matched on BookingID alone; the timestamp gate on the base table is
			// what keeps its update from running on a stale read.
			this._commandLine += "	WHERE BookingID = @BookingID\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The booking is returned even when zero rows were updated. The caller then receives
			// the current stored values, including a TS_Booking different from the one it sent.
			this._commandLine += "Exec SelectBookingByID @BookingID\n";
						
			sp.CommandLine = this._commandLine;
			return sp;		
		}

		// --[ UpdateBooking ] 2006-07-18 16:41-----------------------------------------------
		[OpusDB("UpdateBooking", 1820, OpusAppVer.Opus62, 1679, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1945)]
		public SP UpdateBooking1945()
		{
			// Upgrades UpdateBooking from Opus62 build 1679 to Opus71 build 1945; the attribute
			// carries the same pairs.
			SP sp = new SP("UpdateBooking", OpusAppVer.Opus62, 1679, "",	OpusAppVer.Opus71, 1945);	// "field" att den upgraderade till
			// Reset of the shared buffer.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.UpdateBooking\n";
			this._commandLine += "(\n";
			this._commandLine += "@BookingID int,\n";
			this._commandLine += "@TS_Booking timestamp,\n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			this._commandLine += "@Deleted_ID int, \n";
			// @SMSReminder is new in this script and has no default, so callers must supply it.
			this._commandLine += "@SMSReminder bit \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			// The caller's @RevDate is again overwritten with server time.
			this._commandLine += "set @RevDate = getDate()\n";
			this._commandLine += "\n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "UPDATE BaseBookingObject\n";
			this._commandLine += "	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
			this._commandLine += "	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
			this._commandLine += "	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
			// The same timestamp match guards against overwriting a concurrent change.
			this._commandLine += "	WHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking\n";
			this._commandLine += "\n";

			// The BookingObject update depends on this count, so nothing may be placed between it
			// and the UPDATE above.
			this._commandLine += "IF @@ROWCOUNT > 0\n";
			this._commandLine += "UPDATE BookingObject\n";
			this._commandLine += "	SET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID,\n";
			this._commandLine += "	Resource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called,\n";
			// SMSReminder is now written on every update along with the other BookingObject
			// columns.
			this._commandLine += "	AnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived, DeliveryMessageType = @DeliveryMessageType, CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, SMSReminder = @SMSReminder\n";
			this._commandLine += "	WHERE BookingID = @BookingID\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The current row comes back whether or not the update matched.
			this._commandLine += "Exec SelectBookingByID @BookingID\n";
						
			sp.CommandLine = this._commandLine;
			return sp;		
		}

		// --[ UpdateBooking ] 2006-09-18 13:41-----------------------------------------------
		[OpusDB("UpdateBooking", 1820, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2061)]
		public SP UpdateBooking2061()
		{
			// Covers Opus71 builds 1945 to 2061.
			SP sp = new SP("UpdateBooking", OpusAppVer.Opus71, 1945, "",	OpusAppVer.Opus71, 2061);	// "field" att den upgraderade till
			// Reset of the shared buffer.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.UpdateBooking\n";
			this._commandLine += "(\n";
			this._commandLine += "@BookingID int,\n";
			this._commandLine += "@TS_Booking timestamp,\n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			this._commandLine += "@Deleted_ID int, \n";
			this._commandLine += "@SMSReminder bit, \n";
			// Because the UPDATE below always assigns these columns, a caller that omits them does
			// not leave them alone. BookingModel_ID is set to null, and ChangeInWeb and
			// CancelInWeb are set to 0. For example, a booking stored with ChangeInWeb = 1 reads
			// back 0 after such a call.
			this._commandLine += "@BookingModel_ID int = null, \n";
			this._commandLine += "@ChangeInWeb bit = 0, \n";
			this._commandLine += "@CancelInWeb bit = 0 \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			// RevDate is server-stamped.
			this._commandLine += "set @RevDate = getDate()\n";
			this._commandLine += "\n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "UPDATE BaseBookingObject\n";
			this._commandLine += "	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
			this._commandLine += "	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
			this._commandLine += "	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private,\n";
			// These three columns are written on the base table only, alongside the other booking
			// header fields.
			this._commandLine += "	BookingModel_ID = @BookingModel_ID, ChangeInWeb = @ChangeInWeb, CancelInWeb = @CancelInWeb\n";
			// The timestamp match still gates the whole update.
			this._commandLine += "	WHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking\n";
			this._commandLine += "\n";

			// A zero count from the base update also skips the BookingObject update.
			this._commandLine += "IF @@ROWCOUNT > 0\n";
			this._commandLine += "UPDATE BookingObject\n";
			this._commandLine += "	SET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID,\n";
			this._commandLine += "	Resource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called,\n";
			this._commandLine += "	AnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived, DeliveryMessageType = @DeliveryMessageType, CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, SMSReminder = @SMSReminder\n";
			this._commandLine += "	WHERE BookingID = @BookingID\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The stored booking is returned whatever the outcome.
			this._commandLine += "Exec SelectBookingByID @BookingID\n";
						
			sp.CommandLine = this._commandLine;
			return sp;		
		}

		// --[ UpdateBooking ] 2007-08-14 13:46-----------------------------------------------
		[OpusDB("UpdateBooking", 1820, OpusAppVer.Opus71, 2061, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)]
		public SP UpdateBooking2598()
		{
			// Covers Opus71 builds 2061 to 2598.
			SP sp = new SP("UpdateBooking", OpusAppVer.Opus71, 2061, "",	OpusAppVer.Opus71, 2598);	// "field" att den upgraderade till
			// Reset of the shared buffer.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.UpdateBooking\n";
			this._commandLine += "(\n";
			this._commandLine += "@BookingID int,\n";
			this._commandLine += "@TS_Booking timestamp,\n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime, \n";
			this._commandLine += "@DeliveryMessageType smallint, \n";
			this._commandLine += "@CreatedInWorkScheduleMode bit, \n";
			this._commandLine += "@Deleted_ID int, \n";
			this._commandLine += "@SMSReminder bit, \n";
			this._commandLine += "@BookingModel_ID int = null, \n";
			this._commandLine += "@ChangeInWeb bit = 0, \n";
			this._commandLine += "@CancelInWeb bit = 0, \n";
			// The deletion fields default to null. Since they are always assigned below, an update
			// that omits them clears any DeletedByUser_ID and DeletedDate already stored.
			this._commandLine += "@DeletedByUser_ID int = null, \n";
			this._commandLine += "@DeletedDate smalldatetime = null \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";

			// RevDate is overwritten with server time.
			this._commandLine += "set @RevDate = getDate()\n";
			this._commandLine += "\n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";

			this._commandLine += "UPDATE BaseBookingObject\n";
			this._commandLine += "	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
			this._commandLine += "	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
			this._commandLine += "	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private,\n";
			// Deletion information is stored on BaseBookingObject with the other defaulted
			// columns.
			this._commandLine += "	BookingModel_ID = @BookingModel_ID, ChangeInWeb = @ChangeInWeb, CancelInWeb = @CancelInWeb, DeletedByUser_ID = @DeletedByUser_ID, DeletedDate = @DeletedDate\n";
			// Stale timestamps still match zero rows.
			this._commandLine += "	WHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking\n";
			this._commandLine += "\n";

			// The BookingObject update runs only when the base row was matched.
			this._commandLine += "IF @@ROWCOUNT > 0\n";
			this._commandLine += "UPDATE BookingObject\n";
			this._commandLine += "	SET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID,\n";
			this._commandLine += "	Resource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called,\n";
			this._commandLine += "	AnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived, \n";
			this._commandLine += "	DeliveryMessageType = @DeliveryMessageType, CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, \n";
			this._commandLine += "	SMSReminder = @SMSReminder\n";
			this._commandLine += "	WHERE BookingID = @BookingID\n";
			this._commandLine += "\n";

			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";

			// The result set shows the stored row, updated or not.
			this._commandLine += "Exec SelectBookingByID @BookingID\n";
						
			sp.CommandLine = this._commandLine;
			return sp;		
		}

		// --[ InsertPreblock ] 2004-03-13 16:16-----------------------------------------------
		[OpusDB("InsertPreblock", 2656, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1526)] 
		public SP InsertPreblock1526()
		{
			// Builds the first InsertPreblock script, from Opus60 build 0 to Opus62 build 1526,
			// with the same pairs as the attribute.
			SP sp = new SP("InsertPreblock", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1526);	// "field" att den upgraderade till
			// Reset of the shared buffer.
			this._commandLine = "";

			this._commandLine += " CREATE PROCEDURE dbo.InsertPreblock\n";
			this._commandLine += "( \n";
			this._commandLine += "@Employee_ID int,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@RegByUser_ID int,\n";
			this._commandLine += "@Start datetime,\n";
			this._commandLine += "@End datetime,\n";
			this._commandLine += "@Duration int,\n";
			// Values longer than varchar(20) for @Name or varchar(5) for @Code are cut to that
			// length when bound, as with @Description at 1000.
			this._commandLine += "@Name varchar(20), \n";
			this._commandLine += "@Description varchar(1000), \n";
			this._commandLine += "@Code varchar(5),\n";
			this._commandLine += "@ValidFor tinyint,\n";
			this._commandLine += "@PreblockType tinyint,\n";
			this._commandLine += "@Expires smallint,\n";
			// Plain decimal is decimal(18,0) in SQL Server, so @AmountEachHour carries no
			// fractional digits into the INSERT.
			this._commandLine += "@AmountEachHour decimal,\n";
			this._commandLine += "@UseAccumulatedAmount bit,\n";
			this._commandLine += "@IsBlocking bit,\n";
			this._commandLine += "@PatientHealthGroup tinyint,\n";
			this._commandLine += "@PatientHealthGroupNone tinyint,\n";
			this._commandLine += "@ExpireDate datetime,\n";
			this._commandLine += "@Colour int,\n";
			this._commandLine += "@Expired bit\n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";
	
			// A single INSERT with no explicit transaction; the statement either adds the row or
			// fails on its own.
			this._commandLine += "	INSERT INTO Preblock (Employee_ID, Resource_ID, RegByUser_ID, Start, [End], Duration, [Name],  [Description], Code, ValidFor, PreblockType, \n";
			this._commandLine += "	Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, [ExpireDate], Colour, Expired, RegDate)\n";
			this._commandLine += "	VALUES(@Employee_ID, @Resource_ID, @RegByUser_ID, @Start, @End, @Duration, @Name,  @Description, @Code, @ValidFor, @PreblockType, \n";
			// RegDate is not a parameter; the server time is always used.
			this._commandLine += "	@Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @ExpireDate, @Colour, @Expired, GetDate())\n";
			this._commandLine += "\n";

			// The new row is read back through @@Identity straight after the insert and returned
			// to the caller as a result set.
			this._commandLine += "	SELECT * FROM Preblock WHERE PreblockID = @@Identity\n";

			sp.CommandLine = this._commandLine;
			return sp;
		}

	}
}
