/*
 * Builds the CREATE PROCEDURE scripts for the InsertBookingModel and UpdateBookingModel stored
 * procedures, with one method per script revision. Each method returns an SP object carrying the
 * procedure name, the version and build numbers repeated from its OpusDB attribute, and the full
 * T-SQL text. All methods follow the same steps: construct the SP, clear the shared _commandLine
 * field, append the verbatim script, copy the field into CommandLine and return the SP. The insert
 * scripts write a BaseBookingObject row and then a BookingModelObject row keyed by the new
 * identity. The update scripts change both rows only while the caller's TS_Booking still matches,
 * and both families finish by executing SelectBookingModelByID so the caller receives the stored
 * row.
 */
using System;
using System.Windows.Forms;
using OPUS.Main;


namespace OPUS.DataAccess
{
    #region OpusSPList
    internal partial class OpusSP
    {
        // Stored Procedures
        #region Begin Stored Procedures
        #region Starts with I

        #region InsertBookingModel - Build 2598

        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)]
        public SP InsertBookingModel2598()
        {
            // The constructor repeats the attribute's version and build arguments in the same
            // order, leaving out the 2000 value and OpusBuild.General, so the two must be kept
            // equal when a revision is added. Here the earlier build is 2547 and the later is
            // 2598, matching the method name suffix.
            SP _sp = new SP("InsertBookingModel", OpusAppVer.Opus71, 2547, "", OpusAppVer.Opus71, 2598);

            // _commandLine is a field shared by every script builder in this class, and the next
            // line appends to it. Without this reset, the text left by a previous call would end
            // up in front of this CREATE PROCEDURE.
            _commandLine = "";
            // The script defaults RegDate and RevDate to the server's getDate() only when they
            // arrive null. Inside one transaction it inserts the base row, captures its identity
            // in @ID, and uses @ID as BookingModelID for the second row. The parameter
            // @UseInScheduler fills the column spelled UseInSchedular. After COMMIT,
            // SelectBookingModelByID @ID returns the freshly inserted model. For example, if the
            // base insert yields identity 57, both rows carry 57 and the select returns model 57.
            _commandLine = _commandLine + @"CREATE PROCEDURE dbo.InsertBookingModel
( 
@Business_ID int, 
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RegByUser_ID int,
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@OnlineDescription varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int, 
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit,
@ChangeInWebLimit int,
@Priority Decimal(9,2)
)
AS 
SET NOCOUNT OFF; 

DECLARE @ID as int

if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()

BEGIN TRAN

INSERT INTO BaseBookingObject
	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)
VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)

SET @ID = @@Identity

INSERT INTO BookingModelObject
	(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, OnlineDescription, Priority)
VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @OnlineDescription, @Priority)

COMMIT TRAN

Exec SelectBookingModelByID @ID
";

            // The script is copied into the SP at this point. Later builder calls overwrite
            // _commandLine, so the returned object must not depend on the field afterwards.
            _sp.CommandLine = _commandLine;

            return _sp;
        }

        #endregion InsertBookingModel - Build 2598

        #region InsertBookingModel - Build 2645

        /// <summary>
        /// This is the next insert revision: its earlier build 2598 equals the later build of
        /// InsertBookingModel2598, so the revisions chain 2547 to 2598 to 2645.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2598, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2645)]
        public SP InsertBookingModel2645()
        {
            SP _sp = new SP("InsertBookingModel", OpusAppVer.Opus71, 2598, "", OpusAppVer.Opus71, 2645);

            _commandLine = "";
            // This script is identical to the 2598 script except that @Description is widened from
            // varchar(300) to varchar(500). OnlineDescription stays at varchar(300).
            _commandLine = _commandLine + @"CREATE PROCEDURE dbo.InsertBookingModel
( 
@Business_ID int, 
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RegByUser_ID int,
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(500), 
@OnlineDescription varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int, 
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit,
@ChangeInWebLimit int,
@Priority Decimal(9,2)
)
AS 
SET NOCOUNT OFF; 

DECLARE @ID as int

if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()

BEGIN TRAN

INSERT INTO BaseBookingObject
	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)
VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)

SET @ID = @@Identity

INSERT INTO BookingModelObject
	(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, OnlineDescription, Priority)
VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @OnlineDescription, @Priority)

COMMIT TRAN

Exec SelectBookingModelByID @ID
";

            // The script is handed to the SP before return, following the same order as every
            // other builder here.
            _sp.CommandLine = _commandLine;

            return _sp;
        }

        #endregion InsertBookingModel - Build 2645

        #region InsertBookingModel - Build 2973

        /// <summary>
        /// This revision continues the chain from 2645 to 2973 under the same Opus71 version on
        /// both sides.
        /// </summary>
        [OpusDB("InsertBookingModel", 2000, OpusAppVer.Opus71, 2645, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2973)]
        public SP InsertBookingModel2973()
        {
            SP _sp = new SP("InsertBookingModel", OpusAppVer.Opus71, 2645, "", OpusAppVer.Opus71, 2973);

            _commandLine = "";
            // Compared with the 2645 script, only @BookingModelName changes, widening from
            // varchar(20) to varchar(100). The description widths and both INSERT statements stay
            // the same.
            _commandLine = _commandLine + @"CREATE PROCEDURE dbo.InsertBookingModel
( 
@Business_ID int, 
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RegByUser_ID int,
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(500), 
@OnlineDescription varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int, 
@BookingModelName varchar(100),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit,
@ChangeInWebLimit int,
@Priority Decimal(9,2)
)
AS 
SET NOCOUNT OFF; 

DECLARE @ID as int

if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()

BEGIN TRAN

INSERT INTO BaseBookingObject
	(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)
VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)

SET @ID = @@Identity

INSERT INTO BookingModelObject
	(BookingModelID, Organization_ID, BookingModelName, UseInSchedular, UseInRecall, SetToBeCalled, MoveNextRecall, UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, ChangeInWebLimit, OnlineDescription, Priority)
VALUES(@ID, @Organization_ID, @BookingModelName, @UseInScheduler, @UseInRecall, @SetToBeCalled, @MoveNextRecall, @UseInCreateInWeb, @UseInChangeInWeb, @UseInCancelInWeb, @ChangeInWebLimit, @OnlineDescription, @Priority)

COMMIT TRAN

Exec SelectBookingModelByID @ID
";

            // The SP receives the finished text.
            _sp.CommandLine = _commandLine;

            return _sp;
        }

        #endregion InsertBookingModel - Build 2973

        #endregion Starts with I


        #region Starts with U
        #region UpdateBookingModel - Build 1248

        /// <summary>
        /// This is the first UpdateBookingModel revision: its earlier build is 0 and both versions
        /// are Opus60, unlike the later revisions, which move to Opus71.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1248)]
   public SP UpdateBookingModel1248()
   {
       // These arguments mirror the attribute above.
       SP _sp = new SP("UpdateBookingModel", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1248);

       // The shared field is cleared before appending, as in the insert builders.
       _commandLine = "";
       // Any @RevDate the caller passes is discarded and replaced by getDate(), so the revision
       // date always comes from the server. The first UPDATE matches on both the key and
       // TS_Booking. If another writer has changed the row since the caller read it, the timestamp
       // differs and zero rows are updated. IF @@ROWCOUNT > 0 guards only the single UPDATE after
       // it, so on a mismatch BookingModelObject is left untouched and the empty transaction still
       // commits. BaseBookingID is compared with @BookingModelID because the insert scripts give
       // both rows the same identity.
       _commandLine = _commandLine + @"			CREATE PROCEDURE dbo.UpdateBookingModel
(
@BookingModelID int,
@TS_Booking timestamp,
@Business_ID int,
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int,
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit
)
AS 
SET NOCOUNT OFF; 

set @RevDate = getDate()

BEGIN TRAN

UPDATE BaseBookingObject
	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, 
	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, 
	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private
	WHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking

IF @@ROWCOUNT > 0
UPDATE BookingModelObject
	SET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall 
	WHERE BookingModelID = @BookingModelID

COMMIT TRAN

Exec SelectBookingModelByID @BookingModelID
";

       // After the script is stored, the SP is complete.
       _sp.CommandLine = _commandLine;

       return _sp;
   }

        #endregion UpdateBookingModel - Build 1248

        #region UpdateBookingModel - Build 1938

        /// <summary>
        /// This revision declares Opus60 build 1247 as its earlier point and Opus71 build 1938 as
        /// its later one, so it spans both versions.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus60, 1247, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1938)]
   public SP UpdateBookingModel1938()
   {
       SP _sp = new SP("UpdateBookingModel", OpusAppVer.Opus60, 1247, "", OpusAppVer.Opus71, 1938);

       _commandLine = "";
       // This revision adds @SetToBeCalled and @MoveNextRecall and writes them to
       // BookingModelObject. The concurrency check and the BaseBookingObject update are unchanged
       // from build 1248.
       _commandLine = _commandLine + @"			CREATE PROCEDURE dbo.UpdateBookingModel
(
@BookingModelID int,
@TS_Booking timestamp,
@Business_ID int,
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int,
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit 
)
AS 
SET NOCOUNT OFF; 

set @RevDate = getDate()

BEGIN TRAN

UPDATE BaseBookingObject
	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, 
	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, 
	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private
	WHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking

IF @@ROWCOUNT > 0
UPDATE BookingModelObject
	SET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall 
	WHERE BookingModelID = @BookingModelID

COMMIT TRAN

Exec SelectBookingModelByID @BookingModelID
";

       // The script is attached before the SP is returned.
       _sp.CommandLine = _commandLine;

       return _sp;
   }

        #endregion UpdateBookingModel - Build 1938

        #region UpdateBookingModel - Build 2052

        /// <summary>
        /// This revision chains from 1938 to 2052 within Opus71.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 1938, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2052)]
   public SP UpdateBookingModel2052()
   {
       SP _sp = new SP("UpdateBookingModel", OpusAppVer.Opus71, 1938, "", OpusAppVer.Opus71, 2052);

       _commandLine = "";
       // This revision adds @UseInCreateInWeb, @UseInChangeInWeb and @UseInCancelInWeb to the
       // parameter list and to the second UPDATE. Like the earlier update scripts, it leaves
       // OnlineDescription and ChangeInWebLimit as they were stored at insert.
       _commandLine = _commandLine + @"			CREATE PROCEDURE dbo.UpdateBookingModel
(
@BookingModelID int,
@TS_Booking timestamp,
@Business_ID int,
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int,
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit
)
AS 
SET NOCOUNT OFF; 

set @RevDate = getDate()

BEGIN TRAN

UPDATE BaseBookingObject
	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, 
	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, 
	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private
	WHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking

IF @@ROWCOUNT > 0
UPDATE BookingModelObject
	SET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb 
	WHERE BookingModelID = @BookingModelID

COMMIT TRAN

Exec SelectBookingModelByID @BookingModelID
";

       // The script is attached before the SP is returned.
       _sp.CommandLine = _commandLine;

       return _sp;
   }

        #endregion UpdateBookingModel - Build 2052

        #region UpdateBookingModel - Build 2079

        /// <summary>
        /// This revision chains from 2052 to 2079 within Opus71.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2052, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2079)]
   public SP UpdateBookingModel2079()
   {
       SP _sp = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2052, "", OpusAppVer.Opus71, 2079);

       _commandLine = "";
       // This revision adds @Priority as Decimal(9,2), which allows up to 9 digits with 2 after
       // the point, so values such as 1234567.89 fit. It is written to BookingModelObject only
       // when the timestamp check succeeds.
       _commandLine = _commandLine + @"			CREATE PROCEDURE dbo.UpdateBookingModel
(
@BookingModelID int,
@TS_Booking timestamp,
@Business_ID int,
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int,
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit,
@Priority Decimal(9,2)
)
AS 
SET NOCOUNT OFF; 

set @RevDate = getDate()

BEGIN TRAN

UPDATE BaseBookingObject
	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, 
	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, 
	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private
	WHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking

IF @@ROWCOUNT > 0
UPDATE BookingModelObject
	SET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, Priority = @Priority
	WHERE BookingModelID = @BookingModelID

COMMIT TRAN

Exec SelectBookingModelByID @BookingModelID
";

       // The script is attached before the SP is returned.
       _sp.CommandLine = _commandLine;

       return _sp;
   }

        #endregion UpdateBookingModel - Build 2079

        #region UpdateBookingModel - Build 2120

        /// <summary>
        /// This is the last update revision here, chaining from 2079 to 2120.
        /// </summary>
        [OpusDB("UpdateBookingModel", 2010, OpusAppVer.Opus71, 2079, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
   public SP UpdateBookingModel2120()
   {
       SP _sp = new SP("UpdateBookingModel", OpusAppVer.Opus71, 2079, "", OpusAppVer.Opus71, 2120);

       _commandLine = "";
       // This revision adds @User_ID with a default of null and assigns it to the User_ID column
       // on every successful update. A caller that omits the parameter therefore sets the column
       // to NULL rather than keeping its stored value. The rest of the script matches build 2079.
       _commandLine = _commandLine + @"			CREATE PROCEDURE dbo.UpdateBookingModel
(
@BookingModelID int,
@TS_Booking timestamp,
@Business_ID int,
@BookingDuration_ID int,
@Meeting_ID int,
@BookingCategory_GUID uniqueidentifier,
@RevDate smalldatetime = null,
@Duration int,
@AllDayEvent bit,
@IsRecurring bit,
@Description varchar(300), 
@BookingCode int,
@Busy bit,
@Private bit,
@Organization_ID int,
@BookingModelName varchar(20),
@UseInScheduler bit,
@UseInRecall bit,
@SetToBeCalled bit,
@MoveNextRecall bit,
@UseInCreateInWeb bit,
@UseInChangeInWeb bit,
@UseInCancelInWeb bit,
@Priority Decimal(9,2),
@User_ID int = null
)
AS 
SET NOCOUNT OFF; 

set @RevDate = getDate()

BEGIN TRAN

UPDATE BaseBookingObject
	SET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, 
	BookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, 
	IsRecurring = @IsRecurring, [Description] = @Description, 	BookingCode = @BookingCode, Busy = @Busy, Private = @Private
	WHERE BaseBookingID = @BookingModelID AND TS_Booking = @TS_Booking

IF @@ROWCOUNT > 0
UPDATE BookingModelObject
	SET Organization_ID = @Organization_ID, BookingModelName = @BookingModelName, UseInSchedular = @UseInScheduler, UseInRecall = @UseInRecall, SetToBeCalled = @SetToBeCalled, MoveNextRecall = @MoveNextRecall, UseInCreateInWeb = @UseInCreateInWeb, UseInChangeInWeb = @UseInChangeInWeb, UseInCancelInWeb = @UseInCancelInWeb, Priority = @Priority, User_ID = @User_ID
	WHERE BookingModelID = @BookingModelID

COMMIT TRAN

Exec SelectBookingModelByID @BookingModelID
";

       // The final script text is attached to the SP.
       _sp.CommandLine = _commandLine;

       // The caller receives the SP with the complete UpdateBookingModel script for build 2120.
       return _sp;
   }

        #endregion UpdateBookingModel - Build 2120

        #endregion Starts with U

        #endregion End Stored Procedures
    }
    #endregion OpusSPList
}
