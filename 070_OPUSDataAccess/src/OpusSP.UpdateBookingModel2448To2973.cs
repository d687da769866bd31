/*
 * Builds, as strings, the successive texts of a T-SQL stored procedure named
 * dbo.UpdateBookingModel, one method per revision. Each method returns an SP object that carries
 * the procedure name, two Opus71 number pairs and the full CREATE PROCEDURE text in CommandLine.
 * The OpusDB attribute on each method repeats the constructor's pairs, and the pairs chain: each
 * method starts at the number the previous one ends at, from 2120 to 2454 through to 2645 to 2973.
 * Every text updates a BaseBookingObject row and its BookingModelObject row in one transaction
 * behind a timestamp check, then re-selects the model. Most methods build their text in the shared
 * _commandLine field, so calling one overwrites what another left there.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region BookingModel

        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2120, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2454)]
        public SP UpdateBookingModel2448()
        {
            // The constructor receives the same name and number pairs as the attribute above, with
            // an empty string as the fourth argument.
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2120, "", OpusAppVer.Opus71, 2454);
            // The shared field is reset first because every following line appends with +=.
            // Without the reset, text left by an earlier call would come before this CREATE
            // statement.
            _commandLine = "";
            // The leading tabs are only whitespace to SQL Server and do not change the CREATE
            // statement.
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int,\n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@Priority Decimal(9,2)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, the rows-affected counts of both UPDATEs are sent back to the
            // client along with the final result set.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // Any @RevDate the caller passes is replaced by the server clock, so the null default
            // only lets callers leave it out. smalldatetime rounds to the minute, so a call at
            // 10:15:42 is stored as 10:16.
            _commandLine += "set @RevDate = getDate()\n";
            _commandLine += "\n";
            // Both UPDATEs run inside one transaction, so the base row and the model row are
            // changed together before the commit.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // BaseBookingObject takes the fields shared by bookings, and RevDate takes the value
            // just set from getDate().
            _commandLine += "UPDATE BaseBookingObject\n";
            _commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
            _commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
            _commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
            // The row is found by matching BaseBookingID to @BookingModelID, so a model shares its
            // key with its base booking row. Matching TS_Booking as well is an optimistic check:
            // if the row changed after the caller read it, the timestamps differ, nothing is
            // updated and @@ROWCOUNT is 0.
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            // Without BEGIN/END, the IF guards only the single UPDATE that follows, so the model
            // row is written only when the base row was. On a timestamp mismatch the procedure
            // still commits with no change and still runs the final select.
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            // The column is spelled UseInSchedular here while the parameter is @UseInScheduler.
            // Priority is decimal(9,2), so it holds values up to 9999999.99, and 3.456 is stored
            // as 3.46.
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, Priority = @Priority\n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // Whatever SelectBookingModelByID yields for this id comes back after the commit,
            // whether or not the update matched a row.
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            // Only the finished text goes to the SP object, and the field still holds the same
            // text after the method returns.
            SPClass.CommandLine = _commandLine;
            return SPClass;
        }

        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2454, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
        public SP UpdateBookingModel2468()
        {
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2454, "", OpusAppVer.Opus71, 2468);
            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int,\n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            // The new parameter sits just before @Priority, so a caller that passes parameters by
            // position rather than by name must follow this order.
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2)\n";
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
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            // The same guard as before applies: the model row, now including ChangeInWebLimit, is
            // written only if the timestamped base update found its row.
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, Priority = @Priority\n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The same final select runs after the commit as in the earlier revision.
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            SPClass.CommandLine = _commandLine;
            return SPClass;
        }

        /// <summary>
        /// Third revision, 2468 to 2547. The generated SQL is the same character for character as
        /// the 2468 text; only the numbers on the attribute and the constructor differ.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2468, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2547)]
        public SP UpdateBookingModel2547()
        {
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2468, "", OpusAppVer.Opus71, 2547);
            // Unlike the other methods, this one builds into a local string, so it leaves the
            // shared _commandLine field as it was.
            string commandLine = "";
            commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            commandLine += "(\n";
            commandLine += "@BookingModelID int,\n";
            commandLine += "@TS_Booking timestamp,\n";
            commandLine += "@Business_ID int,\n";
            commandLine += "@BookingDuration_ID int,\n";
            commandLine += "@Meeting_ID int,\n";
            commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            commandLine += "@RevDate smalldatetime = null,\n";
            commandLine += "@Duration int,\n";
            commandLine += "@AllDayEvent bit,\n";
            commandLine += "@IsRecurring bit,\n";
            commandLine += "@Description varchar(300), \n";
            commandLine += "@BookingCode int,\n";
            commandLine += "@Busy bit,\n";
            commandLine += "@Private bit,\n";
            commandLine += "@Organization_ID int,\n";
            commandLine += "@BookingModelName varchar(20),\n";
            commandLine += "@UseInScheduler bit,\n";
            commandLine += "@UseInRecall bit,\n";
            commandLine += "@SetToBeCalled bit,\n";
            commandLine += "@MoveNextRecall bit,\n";
            commandLine += "@UseInCreateInWeb bit,\n";
            commandLine += "@UseInChangeInWeb bit,\n";
            commandLine += "@UseInCancelInWeb bit,\n";
            commandLine += "@ChangeInWebLimit int,\n";
            commandLine += "@Priority Decimal(9,2)\n";
            commandLine += ")\n";
            commandLine += "AS \n";
            commandLine += "SET NOCOUNT OFF; \n";
            commandLine += "\n";
            commandLine += "set @RevDate = getDate()\n";
            commandLine += "\n";
            commandLine += "BEGIN TRAN\n";
            commandLine += "\n";
            commandLine += "UPDATE BaseBookingObject\n";
            commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
            commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
            commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
            commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            commandLine += "\n";
            commandLine += "IF @@ROWCOUNT > 0\n";
            commandLine += "UPDATE BookingModelObject\n";
            commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, Priority = @Priority\n";
            commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            commandLine += "\n";
            commandLine += "COMMIT TRAN\n";
            commandLine += "\n";
            commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            // The local string, not _commandLine, becomes the command text.
            SPClass.CommandLine = commandLine;
            return SPClass;
        }

        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)]
        public SP UpdateBookingModel2598()
        {
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2547, "", OpusAppVer.Opus71, 2598);
            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            // Like @Description at this revision, this parameter holds at most 300 characters, and
            // SQL Server cuts a longer value to 300 when it is bound to the parameter.
            _commandLine += "@OnlineDescription varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int,\n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2)\n";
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
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            // OnlineDescription is written here, under the timestamp guard, so it changes only
            // when the base update succeeded.
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, OnlineDescription = @OnlineDescription, Priority = @Priority\n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            SPClass.CommandLine = _commandLine;
            return SPClass;
        }

        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2598, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2645)]
        public SP UpdateBookingModel2645()
        {
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2598, "", OpusAppVer.Opus71, 2645);
            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            // A 400-character description was cut to 300 when bound to the older parameter. Here
            // it stays whole on its way to the UPDATE of BaseBookingObject.Description.
            _commandLine += "@Description varchar(500), \n";
            _commandLine += "@OnlineDescription varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Organization_ID int,\n";
            _commandLine += "@BookingModelName varchar(20),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2)\n";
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
            // The optimistic timestamp check is unchanged across the revisions, so a stale
            // TS_Booking still leaves both rows untouched.
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, OnlineDescription = @OnlineDescription, Priority = @Priority\n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            SPClass.CommandLine = _commandLine;
            return SPClass;
        }

        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2645, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2973)]
        public SP UpdateBookingModel2973()
        {
            // The first pair, ending 2645, equals the second pair of the previous method, which
            // keeps the chain of revisions unbroken.
            SP SPClass = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2645, "", OpusAppVer.Opus71, 2973);
            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.UpdateBookingModel\n";
            _commandLine += "(\n";
            _commandLine += "@BookingModelID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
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
            // At 20 characters, a 35-character name bound to this parameter was cut to 20. At 100
            // it reaches the BookingModelName assignment below without being cut.
            _commandLine += "@BookingModelName varchar(100),\n";
            _commandLine += "@UseInScheduler bit,\n";
            _commandLine += "@UseInRecall bit,\n";
            _commandLine += "@SetToBeCalled bit,\n";
            _commandLine += "@MoveNextRecall bit,\n";
            _commandLine += "@UseInCreateInWeb bit,\n";
            _commandLine += "@UseInChangeInWeb bit,\n";
            _commandLine += "@UseInCancelInWeb bit,\n";
            _commandLine += "@ChangeInWebLimit int,\n";
            _commandLine += "@Priority Decimal(9,2)\n";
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
            _commandLine += "\tWHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingModelObject\n";
            _commandLine += "\tSET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, ChangeInWebLimit = @ChangeInWebLimit, OnlineDescription = @OnlineDescription, Priority = @Priority\n";
            _commandLine += "\tWHERE BookingModelID = @BookingModelID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingModelByID @BookingModelID\n";
            // As in every revision, the SP object carries the complete CREATE PROCEDURE text, here
            // under the numbers 2645 and 2973, which match the attribute.
            SPClass.CommandLine = _commandLine;
            return SPClass;
        }
        #endregion
    }
}
