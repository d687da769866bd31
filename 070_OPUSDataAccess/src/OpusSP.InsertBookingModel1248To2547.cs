/*
 * Generates successive definitions of the SQL Server procedure dbo.InsertBookingModel, one per
 * method. Each method returns an SP object whose CommandLine holds a complete CREATE PROCEDURE
 * script, and whose constructor and OpusDB attribute carry the version and build range for that
 * script. Every script fills in missing registration dates, inserts one BaseBookingObject row and
 * one BookingModelObject row inside a transaction, links the two through the identity value of the
 * first insert, and ends by executing SelectBookingModelByID for the new ID. From one definition
 * to the next, only the parameter list and the BookingModelObject column list change; the
 * BaseBookingObject insert is the same in all eight. All methods except the last build their text
 * in the shared _commandLine field, which each one resets first, so two of them must not run at
 * the same time on one instance.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        // SP: InsertBookingModel
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1248)]
        public SP InsertBookingModel1248()
        {
            // The SP header repeats the range in the OpusDB attribute: the object name, then the
            // version and build it applies from, then the version and build it applies up to. The
            // upgrade tool uses this to pick which definition of InsertBookingModel to create for
            // a given database.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus60, 0, @"", OpusAppVer.Opus60, 1248);
            // _commandLine is a field shared by every generator in this partial class, so it is
            // cleared first. Otherwise text left over from an earlier generator would be prepended
            // to this CREATE PROCEDURE.
            _commandLine = "";
            // CREATE PROCEDURE raises an error if dbo.InsertBookingModel already exists, so this
            // text can only be applied to a database that does not yet have the procedure or has
            // had it dropped.
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            // A parameter with no default, like this one, must be supplied on every EXEC, and
            // leaving it out raises an error. An explicit null is still accepted and reaches the
            // INSERT as null.
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            // uniqueidentifier accepts a GUID value or a string in GUID form. A string that cannot
            // be converted makes the call fail before any insert runs.
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            // RegDate and RevDate default to null so callers can leave them out. The body below
            // then replaces null with the server's current time. smalldatetime stores values only
            // to the minute.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            // Duration has no default, so it must be sent by the caller like the other required
            // parameters. It is copied unchanged into BaseBookingObject.Duration.
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            // A varchar parameter silently truncates longer input to its declared length. Here a
            // description over 300 characters is cut to 300 before the insert.
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            // A bit parameter accepts 0, 1 or null. Any nonzero number converts to 1, so a caller
            // that passes 5 stores 1.
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            // A template name over 20 characters is cut to 20 at the parameter, before it reaches
            // BookingModelObject.
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            // As the last parameter, this line has no trailing comma. Any parameter added after it
            // needs a comma added here, or CREATE PROCEDURE fails with a syntax error.
            _commandLine += "@UseInRecall bit\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            // Everything after AS up to the end of the text is the procedure body. The whole
            // string is sent as one batch, so it must not contain GO.
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each INSERT sends its row count back to the client before the
            // result set from SelectBookingModelByID.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // @ID is null until the assignment after the first INSERT. Nothing before that point
            // may use it.
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            // getDate() returns datetime, which is rounded to the minute when stored in the
            // smalldatetime parameter. For example, 10:15:29.998 becomes 10:15 and 10:15:30
            // becomes 10:16. A date the caller passes explicitly is kept as given.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            // This runs independently of the RegDate check, so a caller can pass RegDate and omit
            // RevDate, or the other way round.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // Both inserts run in one transaction, so the base booking row and its template row
            // are committed together.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // The base row must be inserted first, because its identity value becomes the key of
            // the template row.
            _commandLine += "INSERT INTO BaseBookingObject\n";
            // The square brackets only quote the column name. The value still comes from
            // @Description at the same position in VALUES.
            _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            // The list has 14 values for 14 columns, paired by position: @Business_ID goes to
            // Business_ID, and so on through @Private to Private.
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            _commandLine += "\n";
            // @ID holds the identity value just generated, so BaseBookingObject and
            // BookingModelObject share the same ID for one template.
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // The column list and the VALUES list must stay in the same order. Values are matched
            // by position, not by name.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall)\n";
            // The list has five values for five columns. BookingModelID receives @ID rather than a
            // caller value.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall)\n";
            _commandLine += "\n";
            // This COMMIT closes the BEGIN TRAN above, so the transaction count is back at its
            // earlier level before the result set is produced.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // After the commit, the procedure returns the new template through
            // SelectBookingModelByID. Callers read the inserted row from this result set instead
            // of running a separate query.
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            // Strings are immutable, so CommandLine keeps the text built up to here. Later changes
            // to _commandLine by another generator do not alter this SP.
            sp.CommandLine = _commandLine;
            // Each call returns a new SP. _commandLine still holds the same text until the next
            // generator clears it.
            return sp;
        }


        /// <summary>
        /// This range starts at the build where the previous definition ends, so each build maps to
        /// exactly one definition.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus60, 1248, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1938)]
        public SP InsertBookingModel1938()
        {
            // The name and empty string match the first definition. Only the version and build
            // values given here differ from it.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus60, 1247, @"", OpusAppVer.Opus71, 1938);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            // UseInRecall now ends with a comma, because the two recall parameters follow it.
            _commandLine += "@UseInRecall bit,\n";
            // This version adds SetToBeCalled and MoveNextRecall. Neither has a default, so every
            // caller must pass both.
            _commandLine += "@SetToBeCalled bit,\n";
            // MoveNextRecall is now the last parameter, so it carries no trailing comma.
            _commandLine += "@MoveNextRecall bit \n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // The body from here on is the same as in InsertBookingModel1248, except for the
            // BookingModelObject insert.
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
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // The two new recall columns are appended at the end, in the same order as the
            // parameters.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall)\n";
            // Seven values for seven columns. @MoveNextRecall must stay last to match
            // MoveNextRecall in the column list above.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The result set returned to the caller now comes from a BookingModelObject row that
            // includes the two recall flags as inserted.
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This range begins at build 1938, where InsertBookingModel1938 ends, and continues up to
        /// build 2052.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 1938, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2052)]
        public SP InsertBookingModel2052()
        {
            // The range starts at Opus71 build 1938, in both the attribute and the constructor,
            // which is the build where InsertBookingModel1938's range stops.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 1938, @"", OpusAppVer.Opus71, 2052);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            // MoveNextRecall gains a trailing comma in this definition, because the web flags
            // follow it.
            _commandLine += "@MoveNextRecall bit,\n";
            // The three web self-service flags are required bit parameters. A caller built for an
            // earlier build, which does not send them, gets an error from SQL Server.
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            // UseInCancelInWeb is the last parameter, without a comma. Its column is likewise last
            // in the insert below.
            _commandLine += "@UseInCancelInWeb bit\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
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
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // The web flags follow the recall columns, and the VALUES list keeps the same order.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb)\n";
            // Ten values for ten columns. The web parameters appear in the same create, change,
            // cancel order as their columns.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The procedure still returns only what SelectBookingModelByID selects, so whether the
            // web flags appear in that result depends on that procedure.
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This range begins at build 2052 and continues up to build 2079.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2052, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2079)]
        public SP InsertBookingModel2079()
        {
            // This range runs from Opus71 build 2052 to build 2079 in both the attribute and the
            // constructor.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 2052, @"", OpusAppVer.Opus71, 2079);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            // UseInCancelInWeb now needs a trailing comma, because Priority follows it.
            _commandLine += "@UseInCancelInWeb bit,\n";
            // Decimal(9,2) keeps two places after the point and at most seven before it. For
            // example, 1234567.89 fits, 12345678.00 does not, and 1.005 is stored as 1.01.
            _commandLine += "@Priority Decimal(9,2)\n";
            // No blank line precedes the closing parenthesis here. Whitespace inside the parameter
            // list has no effect on the procedure.
            _commandLine += ")\n";
            _commandLine += "AS \n";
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
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // There are eleven columns. Priority is eleventh and is filled from the eleventh
            // value, @Priority.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, Priority)\n";
            // A @Priority value with more than two decimals is rounded on entry to the parameter,
            // before this insert sees it.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @Priority)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This range begins at build 2079 and continues up to build 2120.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2079, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
        public SP InsertBookingModel2120()
        {
            // This range runs from Opus71 build 2079 to build 2120.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 2079, @"", OpusAppVer.Opus71, 2120);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            // Priority now has a trailing comma, because User_ID follows it.
            _commandLine += "@Priority Decimal(9,2),\n";
            // User_ID defaults to null, so callers that do not send it still work, and the column
            // then receives null.
            _commandLine += "@User_ID int = null\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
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
            // @ID is taken from the BaseBookingObject insert here as well. User_ID does not change
            // how the two rows are linked.
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // User_ID is the last column, paired with @User_ID in the last VALUES position.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, Priority, User_ID)\n";
            // Twelve values. The BookingModelObject insert fails as a whole if @User_ID violates a
            // constraint on that column, and the preceding BaseBookingObject insert is inside the
            // same transaction.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @Priority, @User_ID)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This range begins at build 2120 and continues up to build 2454.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2120, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2454)]
        public SP InsertBookingModel2448()
        {
            // The generated text is identical, line for line, to the text of
            // InsertBookingModel2079. Only the version and build range differ, here 2120 to 2454.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 2120, @"", OpusAppVer.Opus71, 2454);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            // In this definition, Priority is again the last parameter, and no User_ID parameter
            // is declared.
            _commandLine += "@Priority Decimal(9,2)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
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
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // This column list is the same eleven-column list as in InsertBookingModel2079,
            // without User_ID.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, Priority)\n";
            // A caller that still sends @User_ID to this definition gets an error, because the
            // procedure has no such parameter.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @Priority)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// This range begins at build 2454 and continues up to build 2468.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2454, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
        public SP InsertBookingModel2468()
        {
            // This range runs from Opus71 build 2454 to build 2468.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 2454, @"", OpusAppVer.Opus71, 2468);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int, \n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int, \n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            // ChangeInWebLimit is declared before Priority. Callers that pass arguments by
            // position, rather than by name, must follow this order.
            _commandLine += "@ChangeInWebLimit int,\n";
            // Priority is still last and has no default, so a caller must now send both
            // ChangeInWebLimit and Priority.
            _commandLine += "@Priority Decimal(9,2)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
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
            // The identity capture stays between the two inserts. Moving it after the
            // BookingModelObject insert would not give BaseBookingObject's ID.
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingModelObject\n";
            // ChangeInWebLimit sits between UseInCancelInWeb and Priority, both in the column list
            // and in the VALUES list.
            _commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, Priority)\n";
            // Twelve values. @ChangeInWebLimit is eleventh and @Priority twelfth, matching the
            // column order above.
            _commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @Priority)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The final EXEC is the same in every definition, so callers always receive the new
            // row through SelectBookingModelByID's result set.
            _commandLine += "Exec SelectBookingModelByID @ID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }


         /// <summary>
         /// This range begins at build 2468 and continues up to build 2547. Its SQL body is the
         /// same as the definition for build 2468.
         /// </summary>
         [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2468, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2547)]
        public SP InsertBookingModel2547()
        {
            // The constructor range starts at Opus71 build 2468, where InsertBookingModel2468
            // ends, and runs up to 2547.
            SP sp = new SP(@"InsertBookingModel", OpusAppVer.Opus71, 2468, @"", OpusAppVer.Opus71, 2547);
            // This generator builds the text in a local variable, so it neither reads nor changes
            // the shared _commandLine field.
            string commandLine = "";
            commandLine += "CREATE PROCEDURE dbo.InsertBookingModel\n";
            commandLine += "( \n";
            commandLine += "@Business_ID int, \n";
            commandLine += "@BookingDuration_ID int,\n";
            commandLine += "@Meeting_ID int,\n";
            commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            commandLine += "@RegByUser_ID int,\n";
            commandLine += "@RegDate smalldatetime = null,\n";
            commandLine += "@RevDate smalldatetime = null,\n";
            commandLine += "@Duration int,\n";
            commandLine += "@AllDayEvent bit,\n";
            commandLine += "@IsRecurring bit,\n";
            commandLine += "@Description varchar(300), \n";
            commandLine += "@BookingCode int,\n";
            commandLine += "@Busy bit,\n";
            commandLine += "@Private bit,\n";
            commandLine += "@Organization_ID int, \n";
            commandLine += "@BookingModelName varchar(20),\n";
            commandLine += "@UseInScheduler bit,\n";
            commandLine += "@UseInRecall bit,\n";
            commandLine += "@SetToBeCalled bit,\n";
            commandLine += "@MoveNextRecall bit,\n";
            commandLine += "@UseInCreateInWeb bit,\n";
            commandLine += "@UseInChangeInWeb bit,\n";
            commandLine += "@UseInCancelInWeb bit,\n";
            // ChangeInWebLimit is an int without a default. An out-of-range number such as
            // 3000000000 fails conversion and the procedure is not run.
            commandLine += "@ChangeInWebLimit int,\n";
            commandLine += "@Priority Decimal(9,2)\n";
            commandLine += ")\n";
            commandLine += "AS \n";
            commandLine += "SET NOCOUNT OFF; \n";
            commandLine += "\n";
            commandLine += "DECLARE @ID as int\n";
            commandLine += "\n";
            commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            commandLine += "\n";
            commandLine += "BEGIN TRAN\n";
            commandLine += "\n";
            commandLine += "INSERT INTO BaseBookingObject\n";
            commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            // The BaseBookingObject insert is unchanged from the first definition, with the same
            // 14 columns in the same order.
            commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            commandLine += "\n";
            commandLine += "SET @ID = @@Identity\n";
            commandLine += "\n";
            commandLine += "INSERT INTO BookingModelObject\n";
            // The column list is the same twelve columns as in InsertBookingModel2468.
            commandLine += "\t(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, Priority)\n";
            commandLine += "VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @Priority)\n";
            commandLine += "\n";
            commandLine += "COMMIT TRAN\n";
            commandLine += "\n";
            // This is the last append. The text ends with a newline after the EXEC line, as in the
            // other generators.
            commandLine += "Exec SelectBookingModelByID @ID\n";
            // Only CommandLine carries the SQL. Version, build and name were already set by the
            // constructor above.
            sp.CommandLine = commandLine;
            // Since the text is kept in a local variable, _commandLine still holds whatever an
            // earlier generator left there after this method returns.
            return sp;
        }
    }
}
