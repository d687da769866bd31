/*
 * Builds the T-SQL CREATE PROCEDURE scripts for stored procedures that read, insert, update and
 * delete booking models, record appointment notification batches and their booking links, and read
 * planner notes. Each public method creates an SP object carrying the procedure name and the same
 * version value and number given in its OpusDB attribute. It then builds the script line by line
 * in the shared _commandLine field, copies the finished text into CommandLine and returns the SP.
 * The methods run no SQL themselves. Several scripts call SelectBookingModelList or
 * SelectBookingModelByID by name, so those procedures must exist when these run.
 */
using System;
using OPUS.Main;
namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		#region ---------- SelectBookingModelDynamic ------------
		[OpusDB("SelectBookingModelDynamic", 1980, OpusAppVer.Opus71, 2120, OPUS.Main.OpusBuild.General)]
		public SP SelectBookingModelDynamic()
		{
			// The SP object carries the procedure name, version value and number that also appear
			// in the attribute above.
			SP selectBookingModelDynamic = new SP("SelectBookingModelDynamic", OpusAppVer.Opus71, 2120, "");

            // _commandLine is shared by every builder in the class, so it is cleared first;
            // otherwise the previous script would be prefixed to this one.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingModelDynamic\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Treatment bit = 0\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tBookingModel\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // The result sets of SelectBookingModelList come ahead of everything this procedure
            // selects, so their count shifts the position of every later set.
            _commandLine += "\tExec SelectBookingModelList\n";
            _commandLine += "\n";
            _commandLine += "   SELECT * FROM BookingModelList\n";
            _commandLine += "\n";
            _commandLine += "   SELECT * FROM lnkBookingModelList\n";
            _commandLine += "\n";
            // @Period defaults to 0, so period rows appear only on request. The inner join keeps
            // only periods whose Booking_ID matches a model, and supplies TS_Booking and the
            // Priority used for ordering. The left join keeps periods with no EmployeeSimple row,
            // and Colour is then null.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, BookingModel.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN BookingModel ON BookingModelID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
            _commandLine += "\tORDER BY BookingModel.Priority DESC \n";
            _commandLine += "\t\n";
            // An IF without BEGIN...END governs only the next statement, so only this treatment
            // SELECT depends on @Treatment. When Treatment.Name is the empty string, Name becomes
            // the first 20 characters of Text. For example, Text 'Crown preparation upper left'
            // yields 'Crown preparation up', and a null Text yields 20 spaces. A null Name does
            // not match '' and stays null.
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID, Price.PriceCode, ItemCode.ItemCodeGroup_ID \n";
            // The inner joins drop any link whose treatment, treatment code, item code or item
            // code group is missing. The left join to Price keeps unpriced treatments, and
            // PriceCode is then null.
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID \n";
            _commandLine += "\tORDER BY BookingModel.Priority DESC \n";
            _commandLine += "\n";
            // This SELECT is outside both IF statements, so it runs on every call whatever the
            // flags are. It returns only link rows whose DentalRecord_ID matches a Journal row,
            // and it renames the journal columns (ID to RecordID, PID to CustomerID, Takst to
            // PriceRate and so on) for the caller.
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "\tORDER BY BookingModel.Priority DESC \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

			selectBookingModelDynamic.CommandLine = _commandLine;

			return selectBookingModelDynamic;
		}
		#endregion


		#region ---------- SelectBookingModelDynamicByID ------------
		[OpusDB("SelectBookingModelDynamicByID", 1990, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectBookingModelDynamicByID()
		{
			SP selectBookingModelDynamicByID = new SP("SelectBookingModelDynamicByID", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            // The leading spaces before CREATE are only whitespace to SQL Server and do not change
            // the statement.
            _commandLine += "            CREATE PROCEDURE dbo.SelectBookingModelDynamicByID\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Treatment bit = 0\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tBookingModel\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // The model row itself comes first, from SelectBookingModelByID, ahead of the optional
            // period and treatment sets.
            _commandLine += "\tExec SelectBookingModelByID @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, BookingModel.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN BookingModel ON BookingModelID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
            // Within one model, periods are ordered by their start time rather than by the model's
            // Priority.
            _commandLine += "\tWHERE BookingModelID = @BookingModelID ORDER BY Period.PeriodStart\n";
            _commandLine += "\t\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode,   ItemCode.ItemCodeGroup_ID \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            // As in the list version, this journal SELECT has no IF around it and so runs on every
            // call, restricted to the requested model.
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
			selectBookingModelDynamicByID.CommandLine = _commandLine;

			return selectBookingModelDynamicByID;
		}
		#endregion


		#region ---------- InsertBookingModel ------------
		/// <summary>
		/// Builds the insert procedure. One booking model is stored as two rows sharing one ID: the
		/// general booking fields go into BaseBookingObject and the model-specific fields into
		/// BookingModelObject. Both inserts are wrapped in one transaction, and the new model is
		/// returned through SelectBookingModelByID.
		/// </summary>
		[OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2973, OPUS.Main.OpusBuild.General)]
		public SP InsertBookingModel()
		{
			SP insertBookingModel = new SP("InsertBookingModel", OpusAppVer.Opus71, 2973, "");

			_commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            // Both dates are optional; when left null, the body fills them with the server's
            // current time.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(500), \n";
            _commandLine += "@OnlineDescription varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(100),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2), \n";
            _commandLine += "@AutoInvoice BIT \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF leaves the row counts of the inserts reported to the caller alongside
            // the final result set.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BaseBookingObject\n";
            _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            _commandLine += "\n";
            // @@Identity is read straight after the base insert, so it holds the base row's new
            // identity. That value becomes BookingModelID, which links the two rows one to one.
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // The column is spelled UseInSchedular while the parameter is @UseInScheduler. Any
            // rename must keep this mapping. OnlineDescription, Priority and AutoInvoice live only
            // in this table, not in the base row.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, OnlineDescription, Priority, AutoInvoice )\n";
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @OnlineDescription, @Priority, @AutoInvoice )\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The select runs after COMMIT, so the caller receives the stored row with its
            // generated timestamp, which the update and delete procedures require.
            _commandLine += "Exec SelectBookingModelByID @ID\n";
			
			insertBookingModel.CommandLine = _commandLine;

			return insertBookingModel;
		}
		#endregion


		#region ---------- UpdateBookingModel ------------
		/// <summary>
		/// Builds the update procedure, which uses TS_Booking for optimistic concurrency. The base
		/// row is updated only if its timestamp still matches. The model row is updated only if the
		/// base update hit a row, and the current state is always returned through
		/// SelectBookingModelByID.
		/// </summary>
		[OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2973, OPUS.Main.OpusBuild.General)]
		public SP UpdateBookingModel()
		{
			SP updateBookingModel = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2973, "");

			_commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            // The body overwrites @RevDate with the server time, so any value passed here is
            // ignored. RegDate and RegByUser_ID are not parameters and keep their inserted values.
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(500), \n";
            _commandLine += "@OnlineDescription varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int,\n";
            _commandLine += "@BookingModelName varchar(100),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2), \n";
            _commandLine += "@AutoInvoice BIT \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "UPDATE BaseBookingObject\n";
            _commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
            _commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
            _commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
            // A stale or wrong @TS_Booking matches no row, so the base update changes nothing.
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            // @@ROWCOUNT must be read immediately after the base update; any statement placed
            // between them would reset it. When it is 0, neither table changes, the transaction
            // still commits empty, and the caller gets the unchanged row back.
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, OnlineDescription = @OnlineDescription, Priority = @Priority, AutoInvoice = @AutoInvoice \n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";

			updateBookingModel.CommandLine = _commandLine;

			return updateBookingModel;
		}
		#endregion


		#region ---------- DeleteBookingModel ------------
		/// <summary>
		/// Builds the delete procedure. After the timestamp check, it detaches recalls from the
		/// model and removes the model row and then its base row, all in one transaction.
		/// </summary>
		[OpusDB("DeleteBookingModel", 2020, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP DeleteBookingModel()
		{
			SP deleteBookingModel = new SP("DeleteBookingModel", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.DeleteBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "\t@BookingModelID int,\n";
            _commandLine += "\t@TS_Booking timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            // A stale timestamp rolls back and returns before anything is detached or deleted.
            _commandLine += "if not exists(select BaseBookingID from BaseBookingObject with (updlock, holdlock) where BaseBookingID = @BookingModelID And TS_Booking = @TS_Booking)\n";
            _commandLine += "begin\n";
            _commandLine += "\tROLLBACK TRAN\n";
            _commandLine += "\tRETURN\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // The UPDLOCK, HOLDLOCK hint on the existence check keeps the base row locked until
            // COMMIT, so other transactions cannot update or delete it before the deletes below.
            // Recalls that point at the model are kept, with their BookingModel_ID set to NULL
            // rather than deleted.
            _commandLine += "UPDATE Recall SET BookingModel_ID = NULL WHERE BookingModel_ID = @BookingModelID\n";
            _commandLine += "\n";
            // The BookingModelObject row, which shares the ID, is removed before its
            // BaseBookingObject row.
            _commandLine += "DELETE FROM BookingModelObject\n";
            _commandLine += "WHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM BaseBookingObject\n";
            _commandLine += "WHERE BaseBookingID = @BookingModelID And TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
			deleteBookingModel.CommandLine = _commandLine;

			return deleteBookingModel;
		}
		#endregion


		#region ---------- InsertAppointmentNotificationBatch ------------
		/// <summary>
		/// Builds the procedure that inserts one appointment notification batch and returns the
		/// inserted row. That returned row includes the generated TS_AppointmentNotificationBatch,
		/// which UpdateAppointmentNotificationBatch requires.
		/// </summary>
		[OpusDB("InsertAppointmentNotificationBatch", 2025, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertAppointmentNotificationBatch()
		{
			SP insertAppointmentNotificationBatch = new SP("InsertAppointmentNotificationBatch", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertAppointmentNotificationBatch\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@RegDate  DateTime = null,\n";
            _commandLine += "@LastPrintOutDate DateTime = null,\n";
            _commandLine += "@Start DateTime,\n";
            _commandLine += "@End DateTime,\n";
            _commandLine += "@EconomyMail bit,\n";
            _commandLine += "@PostagePaid bit,\n";
            _commandLine += "@NotificationType tinyInt,\n";
            _commandLine += "@Headline varchar(50),\n";
            _commandLine += "@NotificationText varchar(1000) \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // RegDate and LastPrintOutDate are optional, and each defaults to the server's current
            // time when null.
            _commandLine += "IF(@RegDate is null)  \n";
            _commandLine += "   SET @RegDate = getDate()\n";
            _commandLine += "IF(@LastPrintOutDate is null)\n";
            _commandLine += "   SET @LastPrintOutDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO AppointmentNotificationBatch\n";
            // End is a reserved word in T-SQL, so the column has to be bracketed here and in the
            // SELECT below.
            _commandLine += "\t(Business_ID, Employee_ID, [User_ID], RegDate, LastPrintOutDate,  Start, [End], EconomyMail, PostagePaid, NotificationType, Headline,  NotificationText)\n";
            _commandLine += "VALUES(@Business_ID, @Employee_ID, @User_ID, @RegDate, @LastPrintOutDate, @Start, @End, @EconomyMail,  @PostagePaid,  @NotificationType, @Headline, @NotificationText)\n";
            _commandLine += "\n";
            _commandLine += "SELECT  AppointmentNotificationBatchID, TS_AppointmentNotificationBatch, Business_ID, Employee_ID, [User_ID], RegDate, LastPrintOutDate, Start, [End], EconomyMail, PostagePaid, NotificationType, Headline,  NotificationText\n";
            _commandLine += "FROM AppointmentNotificationBatch\n";
            // @@IDENTITY is read right after the insert, so it identifies the row just added.
            _commandLine += "WHERE AppointmentNotificationBatchID = @@IDENTITY\n";
			insertAppointmentNotificationBatch.CommandLine = _commandLine;

			return insertAppointmentNotificationBatch;
		}
		#endregion


		#region ---------- UpdateAppointmentNotificationBatch ------------
		/// <summary>
		/// Builds the update for a notification batch, matched on both ID and timestamp. Start, End
		/// and RegDate cannot be changed through it, and LastPrintOutDate is always reset to the
		/// current time. With NOCOUNT ON and no SELECT, it returns neither rows nor a row count, so
		/// a stale timestamp simply updates nothing.
		/// </summary>
		[OpusDB("UpdateAppointmentNotificationBatch", 2026, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP UpdateAppointmentNotificationBatch()
		{
			SP updateAppointmentNotificationBatch = new SP("UpdateAppointmentNotificationBatch", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateAppointmentNotificationBatch\n";
            _commandLine += "( \n";
            _commandLine += "@AppointmentNotificationBatchID int,\n";
            _commandLine += "@TS_AppointmentNotificationBatch timeStamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@EconomyMail bit,\n";
            _commandLine += "@PostagePaid bit,\n";
            _commandLine += "@NotificationType tinyInt,\n";
            _commandLine += "@Headline varchar(50),\n";
            _commandLine += "@NotificationText varchar(1000) \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += " \n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += " \n";
            _commandLine += "UPDATE AppointmentNotificationBatch\n";
            _commandLine += "\tSET Business_ID = @Business_ID, Employee_ID = @Employee_ID, [User_ID] = @User_ID, LastPrintOutDate = getDate(),  EconomyMail = @EconomyMail, PostagePaid = @PostagePaid, NotificationType = @NotificationType, Headline = @Headline,  NotificationText = @NotificationText\n";
            // This final line has no trailing newline; nothing is appended after it.
            _commandLine += "   WHERE AppointmentNotificationBatchID = @AppointmentNotificationBatchID AND TS_AppointmentNotificationBatch = @TS_AppointmentNotificationBatch";
			updateAppointmentNotificationBatch.CommandLine = _commandLine;

			return updateAppointmentNotificationBatch;
		}
		#endregion


        #region ---------- InsertlnkBookingNotification ------------
        /// <summary>
        /// The procedure created is InsertlnkBookingNotification, named in the attribute and the
        /// SP, even though the method is called InsertBookingNotification.
        /// </summary>
        [OpusDB("InsertlnkBookingNotification", 2027, OpusAppVer.Opus62, 1506, OPUS.Main.OpusBuild.General)]
        public SP InsertBookingNotification()
        {
            SP insertlnkBookingNotification = new SP("InsertlnkBookingNotification", OpusAppVer.Opus62, 1506, "");
            _commandLine = "";
            // Records one link between a booking and a notification batch. It stores the error
            // text for each delivery channel (calling card, email, SMS) and the ActualNotification
            // value. NOCOUNT ON and the lack of a SELECT mean nothing is returned.
            _commandLine += "CREATE PROCEDURE dbo.InsertlnkBookingNotification\n";
            _commandLine += "( \n";
            _commandLine += "@Booking_ID int,\n";
            _commandLine += "@AppointmentNotificationBatch_ID int,\n";
            _commandLine += "@CallingCardError varchar(255),\n";
            _commandLine += "@EmailError varchar(255),\n";
            _commandLine += "@SMSError varchar(255),\n";
            _commandLine += "@ActualNotification tinyInt \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO lnkBookingNotification\n";
            _commandLine += "\t(Booking_ID, AppointmentNotificationBatch_ID, CallingCardError, EmailError, SMSError, ActualNotification)\n";
            _commandLine += "VALUES(@Booking_ID, @AppointmentNotificationBatch_ID, @CallingCardError, @EMailError, @SMSError, @ActualNotification)\n";
            insertlnkBookingNotification.CommandLine = _commandLine;

            return insertlnkBookingNotification;
        }
        #endregion


		#region ---------- SelectPlannerNoteByID ------------
		[OpusDB("SelectPlannerNoteByID", 2030, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectPlannerNoteByID()
		{
			SP selectPlannerNoteByID = new SP("SelectPlannerNoteByID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerNoteByID \n";
            _commandLine += "@PlannerNoteID int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlannerNote\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // CONVERT style 101 returns PlannerDate as mm/dd/yyyy text with no time part, so this
            // procedure yields a string where SelectPlannerNoteList yields the raw datetime.
            _commandLine += "\tSELECT PlannerNoteID, TS_PlannerNote, Employee_ID, Resource_ID, CONVERT(VARCHAR, PlannerDate, 101) AS PlannerDate, Note\n";
            _commandLine += "\tFROM PlannerNote\n";
            _commandLine += "\tWHERE PlannerNoteID = @PlannerNoteID \n";
            _commandLine += "RETURN\n";
				selectPlannerNoteByID.CommandLine = _commandLine;

			return selectPlannerNoteByID;
		}
		#endregion


		#region ---------- SelectPlannerNoteList ------------
		/// <summary>
		/// Builds the planner note list procedure. It assembles a WHERE clause as text from the
		/// employee, resource list and optional date range, then runs it through sp_executesql. The
		/// attribute and the SP constructor both carry a second version value and number.
		/// </summary>
		[OpusDB("SelectPlannerNoteList", 2040, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1855)]
		public SP SelectPlannerNoteList()
		{
			SP selectPlannerNoteList = new SP("SelectPlannerNoteList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus70, 1855);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerNoteList\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null, \n";
            _commandLine += "@EmployeeID int = 0,\n";
            _commandLine += "@Resources varchar(500)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlannerNote\talways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(500)\n";
            _commandLine += "DECLARE @Select varchar(1000)\n";
            _commandLine += "DECLARE @SelectPlannerNote nvarchar(1000)\n";
            _commandLine += "\n";
            // The date parts are not zero-padded: month 3 and day 5 give '-3-5'. The from-text
            // starts at 00:00:00 and the to-text ends at 23:59:59, so both boundary days are
            // included in full. Each text is used only when its parameter is not null.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            // @Resources is pasted into the SQL text, so any character other than a digit, comma
            // or space empties it. For example, '3, 7' is kept, while '3;7' is dropped. A null
            // @Resources fails both this test and the <> '' test below, so it is treated like an
            // empty list.
            _commandLine += "if (@Resources LIKE '%[^0-9, ]%')\n";
            _commandLine += "\tSET @Resources = ''\n";
            _commandLine += "\n";
            _commandLine += "if (@Resources <> '')\n";
            // For example, @Resources '3,7' and @EmployeeID 12 give ' WHERE ((Resource_ID IN (3,7)
            // OR Resource_ID IS NULL) AND Employee_ID = 12)'. With an empty list, only notes
            // without a resource match. The employee filter is always applied, with 0 as the
            // default.
            _commandLine += "\tSET @Where = ' WHERE ((Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL) AND Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
            _commandLine += "else\n";
            _commandLine += "\tSET @Where = ' WHERE (Resource_ID IS NULL AND Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
            _commandLine += "\n";
            // Both dates given add a BETWEEN range, only one adds an open-ended bound, and neither
            // adds no date filter at all.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "--else\n";
            _commandLine += "\t--Nothing else\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tSET @Select = 'SELECT PlannerNoteID, TS_PlannerNote, Employee_ID, Resource_ID, PlannerDate, Note FROM PlannerNote '\n";
            // The combined text is stored as nvarchar because sp_executesql requires a Unicode
            // statement. The leading space in @Where separates it from the table name.
            _commandLine += "\tSET @SelectPlannerNote = @Select + @Where\n";
            _commandLine += "\tEXEC sp_executesql @SelectPlannerNote\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

			selectPlannerNoteList.CommandLine = _commandLine;

			return selectPlannerNoteList;
		}
		#endregion

	}
}
