/*
 * Produces the text of three SQL Server stored procedures and wraps each one in an SP object,
 * without opening a connection or running any SQL. Each factory method creates an SP with a name,
 * an application version, a build number and a description. It then builds the CREATE PROCEDURE
 * batch as a string, stores it in CommandLine and returns the SP, so the methods can be called in
 * any order and any number of times. SearchFreeWorkPeriodsBELSAVEL and InsertBookingImport build
 * their scripts in local variables, while InsertRecallImport builds its script in the class field
 * _commandLine. The import procedure writes linked BaseBookingObject, BookingObject and Period
 * rows, and the search procedure reads those same tables to find busy time.
 */
using System;
using System.Collections.Generic;

using System.Resources;
using System.Security.Principal;
using OPUS;
using OPUS.Main;


namespace OPUS.DataAccess
{
    /// <summary>
    /// Holds the stored-procedure scripts as factory methods. Each method returns an SP whose
    /// CommandLine is a complete CREATE PROCEDURE batch, and the OpusDB attribute above it carries
    /// the values that go with that script.
    /// </summary>
    internal partial class OpusSP
    {
        /// <summary>
        /// Only InsertRecallImport uses this field. That method resets it to an empty string before
        /// building, so repeated calls do not pile up text.
        /// </summary>


        /// <summary>
        /// The OpusDB attribute values are used by code outside this class. Keep them consistent
        /// with the SP constructor values below when the script changes.
        /// </summary>
        [OpusDB("SearchFreeWorkPeriodsBELSAVEL",
                6501,
                OpusAppVer.Opus71,
                2566,
                OPUS.Main.OpusBuild.General)]
        public SP SearchFreeWorkPeriodsBELSAVEL()
        {
            // The name passed here must match the procedure name in the CREATE statement, because
            // both identify the same database object.
            SP sp = new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2566,
                "Stored procedure used by the internet timebook to retrieve free timeslots");

            // The procedure runs in this order: choose the allowed booking models, gather busy
            // time, derive free gaps for each resource, keep only the parts inside working hours,
            // clip them to live preblocks of type 7, then pair each slot with the booking models
            // its preblock allows. In the busy-period step, each period is clipped to [@StartDate,
            // @EndDate]. For example, a period of 07:00-09:30 in a window that opens at 08:00 is
            // stored as 08:00-09:30. Every period that overlaps the window is taken.
            String commandLine = "CREATE PROCEDURE [dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate        DATETIME, \n"+
"                                                   @EndDate         DATETIME, \n"+
"                                                   @Weekdays        VARCHAR(MAX), \n"+
"                                                   @EmployeeID      INT, \n"+
"                                                   @BusinessID      INT, \n"+
"                                                   @BookingModelIDs VARCHAR(MAX) = NULL) \n"+
"AS \n"+
" \n"+
"  BEGIN \n"+
"          IF @StartDate > @EndDate\n"+
"        BEGIN\n"+
"            RAISERROR('@StartDate must be less than or equal to @EndDate', 11, 1);\n"+
"    END; \n"+
"   \n"+
"      --By determining which bookingmodel filter applies      \n"+
"    DECLARE @BookingModels TABLE\n"+
"                                (\n"+
"                                 BookingModel_ID INT\n"+
"                                ); \n"+
"   \n"+
"      --If no bookingmodels are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.       \n"+
"      --Otherwise use the specified bookingmodels      \n"+
"    IF @BookingModelIDs IS NULL\n"+
"        BEGIN \n"+
"            --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check)                         \n"+
"            DECLARE @EnterPriseID INT= (\n"+
"                                       SELECT Enterprise_ID\n"+
"                                       FROM BusinessActor\n"+
"                                       WHERE ActorID = @BusinessID\n"+
"                                             AND Enterprise_ID IS NOT NULL); \n"+
"            --Get the bookingmodels from the settings. The SettingID for the internettimebooking lists is 376       \n"+
"            DECLARE @bookingModelListID INT= (\n"+
"                                             SELECT TOP (1) SettingValue\n"+
"                                             FROM RegSetting\n"+
"                                             WHERE Setting_ID = 376\n"+
"                                                   AND (Employee_ID = @EmployeeID\n"+
"                                                        AND Business_ID = @BusinessID\n"+
"                                                        OR Business_ID = @BusinessID\n"+
"                                                           AND Employee_ID IS NULL\n"+
"                                                        OR Enterprise_ID = @EnterPriseID\n"+
"                                                       )\n"+
"                                             ORDER BY Employee_ID DESC, Business_ID DESC);\n"+
"            IF @bookingModelListID IS NULL\n"+
"               OR @bookingModelListID < 1\n"+
"                BEGIN\n"+
"                    INSERT INTO @BookingModels\n"+
"                           SELECT DISTINCT\n"+
"                                  BookingModelID\n"+
"                           FROM BookingModel\n"+
"                           WHERE UseInCreateInWeb = 1\n"+
"                                 OR UseInCancelInWeb = 1\n"+
"                                 OR UseInChangeInWeb = 1;\n"+
"            END;\n"+
"                ELSE\n"+
"                BEGIN\n"+
"                    INSERT INTO @BookingModels\n"+
"                           SELECT DISTINCT\n"+
"                                  BookingModel_ID\n"+
"                           FROM lnkBookingModelList\n"+
"                           WHERE BookingModelList_ID = @bookingModelListID;\n"+
"            END;\n"+
"    END;\n"+
"        ELSE\n"+
"        BEGIN\n"+
"            INSERT INTO @BookingModels\n"+
"                   SELECT *\n"+
"                   FROM Getarraylist(@BookingModelIDs);\n"+
"    END;\n"+
"    DECLARE @BookingPeriod TABLE\n"+
"                                (\n"+
"                                 PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME, Employee_ID INT\n"+
"                                ); \n"+
"   \n"+
"      --Find all periods for the employee.          \n"+
"    INSERT INTO @BookingPeriod(PeriodStart, PeriodEnd, Employee_ID)\n"+
"    (\n"+
"    SELECT CASE\n"+
"               WHEN Period.PeriodStart > @StartDate\n"+
"               THEN PeriodStart\n"+
"               ELSE @StartDate\n"+
"           END,\n"+
"           CASE\n"+
"               WHEN Period.PeriodEnd < @EndDate\n"+
"               THEN PeriodEnd\n"+
"               ELSE @EndDate\n"+
"           END, @EmployeeID\n"+
"    FROM dbo.Period\n"+
"         INNER JOIN dbo.BookingObject ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID\n"+
"         INNER JOIN dbo.BaseBookingObject ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID\n"+
"    WHERE period.Employee_ID = @EmployeeID\n"+
"          AND BookingObject.STATUS = 1\n"+
"          AND BaseBookingObject.Busy = 1\n"+
"          AND (Period.PeriodStart BETWEEN @StartDate AND @EndDate \n"+
"\t\t\t  --)) \n"+
"               OR Period.PeriodEnd BETWEEN @StartDate AND @EndDate\n"+
"               OR @StartDate BETWEEN Period.PeriodStart AND Period.PeriodEnd\n"+
"              ));\n";

// Busy time for each resource goes into @SearchBookings. It holds the employee's own active busy
// bookings that overlap the window, plus every clipped period, repeated once for each resource
// linked to the employee. Two intervals can be identical, so Uniqueifier keeps the clustered key
// unique when they are.
commandLine +="    DECLARE @SearchBookings TABLE\n"+
"                                 (\n"+
"                                  PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME, Resource_ID INT, Uniqueifier INT NOT NULL IDENTITY(1, 1),\n"+
"                                  UNIQUE CLUSTERED(Resource_ID, PeriodStart, PeriodEnd, Uniqueifier)\n"+
"                                 ); \n"+
"   \n"+
"      --List all bookings for the employee during the time period         \n"+
"    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID)\n"+
"    (\n"+
"    SELECT CASE WHEN Booking.Start > @StartDate THEN Booking.Start ELSE @StartDate END AS PeriodStart, Booking.[End] AS PeriodEnd, Booking.Resource_ID AS Resource_ID\n"+
"    FROM Booking\n"+
"    WHERE Booking.Resource_ID IN(\n"+
"          SELECT Resource_ID\n"+
"          FROM lnkEmployeeResource\n"+
"          WHERE Employee_ID = @EmployeeID)\n"+
"          AND Booking.STATUS = 1\n"+
"          AND Booking.Busy = 1\n"+
"          AND Booking.Start <= @EndDate AND Booking.[End] > @StartDate);\n"+
"    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID)\n"+
"    (\n"+
"    SELECT bookingPeriod.PeriodStart, bookingPeriod.PeriodEnd, lnk.Resource_ID\n"+
"    FROM @BookingPeriod AS bookingPeriod\n"+
"         JOIN lnkEmployeeResource AS lnk ON lnk.Employee_ID = bookingPeriod.Employee_ID);\n"+
"    DECLARE @FreeResourceTime TABLE\n"+
"                                   (\n"+
"                                    Resource_ID INT, StartDate SMALLDATETIME, EndDate SMALLDATETIME, Uniqueifier INT NOT NULL IDENTITY(1, 1), UNIQUE\n"+
"                                    CLUSTERED(Resource_ID, StartDate, EndDate, Uniqueifier)\n"+
"                                   ); \n"+
"   \n"+
"      --Find all available times on the resources          \n"+
"    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)\n"+
"    (\n"+
"    SELECT theStart.Resource_ID, theStart.PeriodEnd AS StartDate,\n"+
"    (\n"+
"    SELECT MIN(theEnd.PeriodStart)\n"+
"    FROM @SearchBookings AS theEnd\n"+
"    WHERE theEnd.Resource_ID = theStart.Resource_ID\n"+
"          AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate\n"+
"    FROM @SearchBookings AS theStart\n"+
"    WHERE NOT EXISTS(\n"+
"    SELECT *\n"+
"    FROM @SearchBookings AS After\n"+
"    WHERE theStart.Resource_ID = After.Resource_ID\n"+
"          AND After.PeriodStart <= theStart.PeriodEnd\n"+
"          AND After.PeriodEnd > theStart.PeriodEnd)\n"+
"    UNION\n"+
"    SELECT Resource_ID, @StartDate, MIN(PeriodStart)\n"+
"    FROM @SearchBookings\n"+
"    GROUP BY Resource_ID\n"+
"    HAVING @StartDate >= MIN(PeriodStart));\n"+
"    UPDATE @FreeResourceTime\n"+
"      SET EndDate = @EndDate\n"+
"    WHERE EndDate IS NULL;\n"+
"    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)\n"+
"           SELECT Resource_ID, @StartDate AS StartDate, MIN(bookings.PeriodStart) AS EndDate\n"+
"           FROM @SearchBookings AS bookings\n"+
"           GROUP BY Resource_ID;\n"+
"    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)\n"+
"           SELECT Resource_ID, @StartDate AS StartDate, @EndDate AS EndDate\n"+
"           FROM lnkEmployeeResource AS lnk\n"+
"           WHERE lnk.Employee_ID = @EmployeeID\n"+
"                 AND NOT EXISTS(\n"+
"                 SELECT 1\n"+
"                 FROM @SearchBookings\n"+
"                 WHERE(PeriodStart >= @StartDate\n"+
"                       OR PeriodEnd <= @EndDate\n"+
"                      )\n"+
"                      AND Resource_ID = lnk.Resource_ID)\n"+
"           GROUP BY Resource_ID;\n"+
"    DELETE FROM @FreeResourceTime\n"+
"    WHERE StartDate = EndDate;\n"+
"    DECLARE @WorkPeriods TABLE\n"+
"                              (\n"+
"                               Employee_ID INT, Business_ID INT, Resource_ID INT, PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME\n"+
"                              ); \n"+
"   \n"+
"      --Merge all working hours      \n"+
"    INSERT INTO @WorkPeriods(Employee_ID, Business_ID, Resource_ID, PeriodStart, PeriodEnd)\n"+
"           SELECT DISTINCT\n"+
"                  Employee_ID, Business_ID, Resource_ID, PeriodStart, PeriodEnd\n"+
"           FROM WorkPeriod\n"+
"           WHERE Employee_ID = @EmployeeID\n"+
"                 AND Business_ID = @BusinessID\n"+
"                 AND Resource_ID IN(\n"+
"                 SELECT Resource_ID\n"+
"                 FROM @FreeResourceTime)\n"+
"                 AND (PeriodStart BETWEEN @StartDate AND @EndDate\n"+
"                      OR PeriodEnd BETWEEN @StartDate AND @EndDate\n"+
"                      OR @StartDate BETWEEN PeriodStart AND PeriodEnd\n"+
"                      OR @EndDate BETWEEN PeriodStart AND PeriodEnd\n"+
"                     )\n"+
"                 AND Status = 1;\n";

// Free resource time is cut down to working hours with four overlap cases, joined by UNION, which
// also removes duplicate rows. For example, a work period of 08:00-16:00 and free time of
// 12:00-17:00 match only the "FT end of WP" case and give 12:00-16:00. A work period of
// 10:00-11:00 inside free time of 09:00-12:00 matches "WP completely in FT" and keeps 10:00-11:00.
// The <> tests drop slices that would be zero length, where the free time only touches the work
// period's edge.
commandLine+="    DECLARE @FreeEmployeeTimeInWP TABLE\n"+
"                                       (\n"+
"                                        Employee_ID INT, Business_ID INT, Resource_ID INT, StartDate SMALLDATETIME, EndDate SMALLDATETIME\n"+
"                                       ); \n"+
"   \n"+
"      --Remove all free employee time that is not during working hour.\n"+
"      --There will be multiple rows in the case where an employee works on multiple resources              \n"+
"    INSERT INTO @FreeEmployeeTimeInWP(Employee_ID, Business_ID, Resource_ID, StartDate, EndDate)\n"+
"    ( \n"+
"      --WP completely in FT         \n"+
"\n"+
"    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, WP.PeriodStart, WP.PeriodEnd\n"+
"    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP\n"+
"    WHERE FET.Resource_ID = WP.Resource_ID\n"+
"          AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate\n"+
"          AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate\n"+
"    UNION \n"+
"      --FT completely in WP         \n"+
"\n"+
"    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, FET.StartDate, FET.EndDate\n"+
"    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP\n"+
"    WHERE FET.Resource_ID = WP.Resource_ID\n"+
"          AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd\n"+
"          AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd\n"+
"    UNION \n"+
"      --FT end of WP         \n"+
"\n"+
"    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, FET.StartDate, WP.PeriodEnd AS EndDate\n"+
"    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP\n"+
"    WHERE FET.Resource_ID = WP.Resource_ID\n"+
"          AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd\n"+
"          AND FET.EndDate > WP.PeriodEnd\n"+
"          AND FET.StartDate <> WP.PeriodEnd\n"+
"    UNION \n"+
"       --FT begining of WP         \n"+
"    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, WP.PeriodStart AS StartDate, FET.EndDate\n"+
"    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP\n"+
"    WHERE FET.Resource_ID = WP.Resource_ID\n"+
"          AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd\n"+
"          AND FET.StartDate < WP.PeriodStart\n"+
"          AND FET.EndDate <> WP.PeriodStart);\n"+
"    DECLARE @BELSAVELTimeSlots TABLE\n"+
"                               (\n"+
"                                EmployeeID INT, BusinessID INT, ResourceID INT, PreblockID INT, PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME,\n"+
"                                AllowAllReschedule BIT\n"+
"                               );\n"+
"    INSERT INTO @BELSAVELTimeSlots(EmployeeID, BusinessID, ResourceID, PreblockID, PeriodStart, PeriodEnd, AllowAllReschedule)\n"+
"    (\n"+
"    SELECT a.Employee_ID, a.Business_ID, a.Resource_ID, p.PreblockID,\n"+
"                                                          CASE\n"+
"                                                              WHEN a.StartDate >= p.Start\n"+
"                                                              THEN a.StartDate\n"+
"                                                              ELSE p.Start\n"+
"                                                          END AS TimeSlotStart,\n"+
"                                                                 CASE\n"+
"                                                                     WHEN a.EndDate <= p.[End]\n"+
"                                                                     THEN a.EndDate\n"+
"                                                                     ELSE p.[End]\n"+
"                                                                 END AS TimeSlotEnd, p.AllowAllReschedule\n"+
"    FROM @FreeEmployeeTimeInWP AS a\n"+
"         INNER JOIN Preblock AS p ON a.Business_ID = p.Business_ID\n"+
"                                     AND a.Employee_ID = p.Employee_ID\n"+
"                                     AND a.Resource_ID = p.Resource_ID\n"+
"    WHERE(a.StartDate BETWEEN p.Start AND p.[End]\n"+
"          OR a.EndDate BETWEEN p.Start AND p.[End]\n"+
"          OR p.Start BETWEEN a.EndDate AND a.StartDate\n"+
"          OR p.[End] BETWEEN a.StartDate AND a.EndDate\n"+
"         )\n"+
"         AND p.PreblockType = 7\n"+
"         AND p.Deleted_ID IS NULL\n"+
"         AND (p.ExpireDate IS NULL OR p.ExpireDate > GETDATE()));    \n"+
"    DECLARE @PreblockBookingModels TABLE\n"+
"                                        (\n"+
"                                         PreblockModelId INT, BookingModelId INT\n"+
"                                        );\n"+
"    INSERT INTO @PreblockBookingModels\n"+
"           SELECT Preblock_ID, bm.BookingModelID\n"+
"           FROM lnkPreblockBookingCategory AS lnk\n"+
"                JOIN bookingmodel AS bm ON bm.BookingCategory_GUID = lnk.BookingCategory_GUID\n"+
"                JOIN bookingcategory bc ON bc.BookingCategoryGUID = lnk.BookingCategory_GUID\n"+
"           WHERE Preblock_Id IN(\n"+
"                 SELECT DISTINCT\n"+
"                        Preblockid\n"+
"                 FROM @BELSAVELTimeSlots)\n"+
"                 AND lnk.AllowItem = 1\n"+
"                 AND bc.DemandCustomer = 1\n"+
"                 AND (bm.UseInCreateInWeb = 1\n"+
"                      OR bm.UseInChangeInWeb = 1\n"+
"                      OR bm.UseInCancelInWeb = 1\n"+
")\t                AND bm.BookingModelID IN (                     SELECT * FROM @BookingModels );    \n"+
"    DECLARE @excludeCategories TABLE (preblockId INT, bookingCategoryId UNIQUEIDENTIFIER);\n"+
"    \n"+
"    INSERT INTO @excludeCategories\n"+
"           SELECT Preblock_ID, BookingCategory_GUID\n"+
"           FROM lnkPreblockBookingCategory AS lnk\n"+
"           WHERE Preblock_Id IN(\n"+
"                 SELECT DISTINCT\n"+
"                        PreblockID\n"+
"                 FROM @BELSAVELTimeSlots)\n"+
"                 AND lnk.AllowItem = 0;\n"+
"    \n"+
"    DECLARE @includeCategories TABLE\n"+
"                       (\n"+
"                        preblockId INT, categoryId UNIQUEIDENTIFIER\n"+
"                       );\n"+
"    INSERT INTO @includeCategories\n"+
"           SELECT t.preblockId, BookingCategoryGUID\n"+
"           FROM BookingCategory\n"+
"                CROSS JOIN\n"+
"                (\n"+
"                SELECT DISTINCT\n"+
"                       preblockId\n"+
"                FROM @excludeCategories) AS t\n"+
"           WHERE bookingcategory.DemandCustomer = 1\n"+
"           EXCEPT\n"+
"           SELECT *\n"+
"           FROM @excludeCategories;\n\n";

// A model with no category matches every included category row, so it is offered for every
// preblock that has exclusions. The final DISTINCT collapses the duplicate slot and model pairs
// that the unions and joins produce.
commandLine += "    INSERT INTO @PreblockBookingModels\n" +
"           SELECT preblockId, bm.BookingModelID\n"+
"           FROM @includeCategories AS t\n"+
"                JOIN BookingModel AS bm ON (t.categoryId = bm.BookingCategory_GUID OR bm.BookingCategory_GUID IS NULL)\n"+
"           WHERE(bm.UseInCreateInWeb = 1\n"+
"                 OR bm.UseInChangeInWeb = 1\n"+
"                 OR bm.UseInCancelInWeb = 1\n"+
"                )\n"+
"                AND bm.BookingModelID IN(\n"+
"                SELECT *\n"+
"                FROM @BookingModels);\n"+
"    \n"+
"    SELECT DISTINCT\n"+
"           EmployeeID, BusinessID, ResourceID, PeriodStart, PeriodEnd, BookingModelId, belsavel.AllowAllReschedule\n"+
"    FROM @BELSAVELTimeSlots AS belsavel\n"+
"         JOIN @PreblockBookingModels AS pre ON pre.PreblockModelId = belsavel.PreblockID;\n"+
"  END";

            // The four pieces joined above form one batch. The procedure it creates first raises a
            // severity 11 error when @StartDate is later than @EndDate, then resolves the
            // booking-model filter. When @BookingModelIDs is NULL, setting 376 is read with TOP
            // (1) ordered by Employee_ID DESC, Business_ID DESC. SQL Server sorts NULL lowest, so
            // rows with a non-null Employee_ID come first: a row for this employee and business is
            // taken before a business-wide row whose Employee_ID is NULL. A missing list, or a
            // value below 1, falls back to every model with UseInCreateInWeb, UseInCancelInWeb or
            // UseInChangeInWeb set.
            sp.CommandLine = commandLine;

            // In the created procedure, a free gap starts at the end of a busy interval that no
            // other interval on the same resource covers. It runs to the next busy start, or to
            // @EndDate when none follows. A gap from @StartDate to the first busy start is added
            // as well, and zero-length gaps are deleted. For example, with a window of 08:00-17:00
            // and busy times 09:00-10:00 and 11:00-12:00, the gaps are 08:00-09:00, 10:00-11:00
            // and 12:00-17:00. A resource that is linked to the employee but has no busy rows gets
            // the whole window.
            return sp;
        }
       

        /// <summary>
        /// Builds InsertRecallImport. It inserts one Recall row from its parameters and then
        /// returns that row.
        /// </summary>
        [OpusDB("InsertRecallImport",
                7020,
                OpusAppVer.Opus62,
                1721,
                OPUS.Main.OpusBuild.General)]
        public SP InsertRecallImport()
        {
            // InsertRecallImport is the name used both here and in the CREATE PROCEDURE line
            // below. The version, build number and empty description passed here are what the SP
            // object carries, and they are given separately from the values in the OpusDB
            // attribute above the method.
            SP sp = new SP("InsertRecallImport", OpusAppVer.Opus60, 0, "");

            _commandLine =        "";
            // Each fragment ends with a newline so that the parameter list, AS and each statement
            // stay on their own lines in the stored text. The leading space and the tabs only
            // affect layout.
            _commandLine +=        " CREATE PROCEDURE dbo.InsertRecallImport\n";
            _commandLine +=        "\n";
            _commandLine +=        "\t(\n";
            // The procedure takes ten parameters, one for each Recall column it fills. None of
            // them has a default, so a caller must supply every one, passing NULL where a value is
            // absent.
            _commandLine +=        "\t    @RecallGUID uniqueidentifier,\n";
            // The procedure stores the patient, business, employee and booking-model IDs exactly
            // as given and does no lookup on them itself.
            _commandLine +=        "\t\t@Patient_ID int,\n";
            _commandLine +=        "\t\t@Business_ID int,\n";
            _commandLine +=        "\t\t@Employee_ID int,\n";
            _commandLine +=        "\t\t@BookingModel_ID int,\n";
            // The tinyint type limits @RecallInterval and @BookingDuration to whole numbers from 0
            // to 255.
            _commandLine +=        "\t\t@RecallInterval tinyint,\n";
            // smalldatetime keeps values only to the minute and covers a narrower range than
            // datetime, so any seconds in the value passed for @NextRecall are rounded to the
            // nearest minute.
            _commandLine +=        "\t\t@NextRecall smalldatetime,\n";
            _commandLine +=        "\t\t@BookingDuration tinyint,\n";
            // @SchedulerText and @Notes are declared as varchar(150), which limits what the Recall
            // row can receive through them to 150 characters.
            _commandLine +=        "\t\t@SchedulerText varchar(150),\n";
            _commandLine +=        "\t\t@Notes varchar(150)\t\n";
            _commandLine +=        "\t)\n";
            _commandLine +=        "AS\n";
            // NOCOUNT stops the INSERT from sending a row-count message, so the caller receives
            // only the result set of the final SELECT.
            _commandLine +=        "\tSET NOCOUNT ON\n";
            // The column list and the VALUES list below pair up by position. A column added or
            // moved here must be added or moved at the same place in VALUES.
            _commandLine +=        "\tINSERT INTO Recall(RecallGUID, Patient_ID, Business_ID, Employee_ID, BookingModel_ID, RecallInterval,\n";
            _commandLine +=        "\t\tNextRecall, BookingDuration, SchedulerText, Notes)\t\n";
            // @RecallGUID comes from the caller rather than being generated here, so the caller
            // knows the key before the row exists and can use it to read the row back.
            _commandLine +=        "\tVALUES (@RecallGUID, @Patient_ID,\n";
            _commandLine +=        "\t\t@Business_ID,\n";
            _commandLine +=        "\t\t@Employee_ID,\n";
            _commandLine +=        "\t\t@BookingModel_ID,\n";
            _commandLine +=        "\t\t@RecallInterval,\n";
            // Style 103 only changes how character input is read. Because @NextRecall is already
            // declared smalldatetime, the value passes through with no change of format.
            _commandLine +=        "\t\tCONVERT(SMALLDATETIME, @NextRecall, 103), \n";
            _commandLine +=        "\t\t@BookingDuration,\n";
            _commandLine +=        "\t\t@SchedulerText,\n";
            _commandLine +=        "\t\t@Notes)\n";
            _commandLine +=        "\t\t\n";
            // Reads the row back by the GUID the caller supplied, so the caller sees the values as
            // they were stored, including any column defaults. If RecallGUID is not unique, more
            // than one row can come back.
            _commandLine +=         "select * from Recall where RecallGUID = @RecallGUID\n";
            // .NET strings are immutable, so when a later call resets _commandLine, the text
            // already given to this SP stays as it is.
            sp.CommandLine = _commandLine;
            // The SP is a new object on every call. Only the string field is reused from one call
            // to the next.
            return sp;
        }

        /// <summary>
        /// Builds InsertBookingImport, which takes no parameters. Staged rows in BookingImport with
        /// Actor_ID = 0 are logged and removed. Every other staged row becomes a live booking.
        /// </summary>
        [OpusDB("InsertBookingImport",
                7025,
                OpusAppVer.Opus71,
                2598,
                OPUS.Main.OpusBuild.General)]
        public SP InsertBookingImport()
        {
            // Here the version and build number passed to the SP match those in the OpusDB
            // attribute above, and the description is left empty.
            SP sp = new SP("InsertBookingImport", OpusAppVer.Opus71, 2598, "");

            // A StringBuilder is used here because the script is assembled from many hundreds of
            // short pieces.
            System.Text.StringBuilder cmd = new System.Text.StringBuilder();

            // The procedure name in this line differs from the SP name only in letter case. Under
            // a case-insensitive collation, SQL Server resolves both to the same object.
            cmd.Append("CREATE PROCEDURE dbo.Insertbookingimport \n");
            cmd.Append("AS \n");
            // These are local variables, not parameters. The procedure takes no input, and every
            // value used in the loop comes from a BookingImport row through the cursor.
            cmd.Append("  DECLARE @Business_ID               INT, \n");
            cmd.Append("          @BookingDuration_ID        INT, \n");
            cmd.Append("          @Meeting_ID                INT, \n");
            cmd.Append("          @BookingCategory_GUID      UNIQUEIDENTIFIER, \n");
            cmd.Append("          @RegByUser_ID              INT, \n");
            // Every T-SQL local variable starts as NULL, so the = NULL on these declarations gives
            // the same starting value as the declarations without it.
            cmd.Append("          @RegDate                   SMALLDATETIME = NULL, \n");
            cmd.Append("          @RevDate                   SMALLDATETIME = NULL, \n");
            cmd.Append("          @Duration                  INT, \n");
            cmd.Append("          @AllDayEvent               BIT, \n");
            cmd.Append("          @IsRecurring               BIT, \n");
            cmd.Append("          @Description               VARCHAR(500), \n");
            cmd.Append("          @BookingCode               INT, \n");
            cmd.Append("          @Busy                      BIT, \n");
            cmd.Append("          @Private                   BIT, \n");
            cmd.Append("          @Actor_ID                  INT, \n");
            cmd.Append("          @RespEmployee_ID           INT, \n");
            cmd.Append("          @Recall_GUID               UNIQUEIDENTIFIER, \n");
            cmd.Append("          @RecallBatch_GUID          UNIQUEIDENTIFIER, \n");
            cmd.Append("          @Resource_ID               INT, \n");
            cmd.Append("          @Start                     SMALLDATETIME, \n");
            cmd.Append("          @End                       SMALLDATETIME, \n");
            cmd.Append("          @Status                    SMALLINT, \n");
            cmd.Append("          @SetToBeCalled             BIT, \n");
            cmd.Append("          @Called                    BIT, \n");
            cmd.Append("          @AnnouncedDidNotTurnedUp   SMALLDATETIME = NULL, \n");
            cmd.Append("          @QuickCallSystem           BIT, \n");
            cmd.Append("          @PatientHasArrived         DATETIME, \n");
            cmd.Append("          @DeliveryMessageType       SMALLINT, \n");
            cmd.Append("          @CreatedInWorkScheduleMode BIT, \n");
            cmd.Append("          @Deleted_ID                INT, \n");
            cmd.Append("          @SMSReminder               BIT, \n");
            // @ID receives the identity of each new BaseBookingObject row and is overwritten on
            // every pass of the loop.
            cmd.Append("          @ID                        INT \n");
            cmd.Append(" \n");
            // Rows without an actor (Actor_ID = 0) are copied to BookingImportLog before they are
            // deleted. The DELETE must stay after this INSERT, or those rows are lost without a
            // record. Both statements must use the same filter.
            cmd.Append("  INSERT INTO BookingImportLog \n");
            // Target and source columns pair by position. This list and the SELECT list below must
            // keep the same columns in the same order.
            cmd.Append("              ([BookingID], \n");
            cmd.Append("               [Business_ID], \n");
            cmd.Append("               [BookingCategory_GUID], \n");
            cmd.Append("               [RegByUser_ID], \n");
            cmd.Append("               [RegDate], \n");
            cmd.Append("               [RevDate], \n");
            cmd.Append("               [Duration], \n");
            cmd.Append("               [AllDayEvent], \n");
            cmd.Append("               [IsRecurring], \n");
            cmd.Append("               [Description], \n");
            cmd.Append("               [BookingCode], \n");
            cmd.Append("               [Busy], \n");
            cmd.Append("               [Private], \n");
            cmd.Append("               [Actor_ID], \n");
            cmd.Append("               [RespEmployee_ID], \n");
            cmd.Append("               [Resource_ID], \n");
            cmd.Append("               [Start], \n");
            cmd.Append("               [End], \n");
            cmd.Append("               [Status], \n");
            cmd.Append("               [SetToBeCalled], \n");
            cmd.Append("               [Called], \n");
            cmd.Append("               [AnnouncedDidNotTurnedUp], \n");
            cmd.Append("               [PatientHasArrived], \n");
            cmd.Append("               [BookingDuration_ID], \n");
            cmd.Append("               [Meeting_ID], \n");
            cmd.Append("               [OriginalBookingID], \n");
            cmd.Append("               [Recall_GUID], \n");
            cmd.Append("               [RecallBatch_GUID], \n");
            cmd.Append("               [QuickCallSystem], \n");
            cmd.Append("               [DeliveryMessageType], \n");
            cmd.Append("               [OldBookingID], \n");
            cmd.Append("               [OldActor_ID], \n");
            cmd.Append("               [OldBusiness_ID], \n");
            cmd.Append("               [OldRespEmployee_ID], \n");
            cmd.Append("               [OldResource_ID]) \n");
            // The removed rows are copied unchanged, including BookingID and the Old... columns,
            // so the log keeps the staged identifiers of every row taken out of BookingImport.
            cmd.Append("  SELECT [BookingID], \n");
            cmd.Append("         [Business_ID], \n");
            cmd.Append("         [BookingCategory_GUID], \n");
            cmd.Append("         [RegByUser_ID], \n");
            cmd.Append("         [RegDate], \n");
            cmd.Append("         [RevDate], \n");
            cmd.Append("         [Duration], \n");
            cmd.Append("         [AllDayEvent], \n");
            cmd.Append("         [IsRecurring], \n");
            cmd.Append("         [Description], \n");
            cmd.Append("         [BookingCode], \n");
            cmd.Append("         [Busy], \n");
            cmd.Append("         [Private], \n");
            cmd.Append("         [Actor_ID], \n");
            cmd.Append("         [RespEmployee_ID], \n");
            cmd.Append("         [Resource_ID], \n");
            cmd.Append("         [Start], \n");
            cmd.Append("         [End], \n");
            cmd.Append("         [Status], \n");
            cmd.Append("         [SetToBeCalled], \n");
            cmd.Append("         [Called], \n");
            cmd.Append("         [AnnouncedDidNotTurnedUp], \n");
            cmd.Append("         [PatientHasArrived], \n");
            cmd.Append("         [BookingDuration_ID], \n");
            cmd.Append("         [Meeting_ID], \n");
            cmd.Append("         [OriginalBookingID], \n");
            cmd.Append("         [Recall_GUID], \n");
            cmd.Append("         [RecallBatch_GUID], \n");
            cmd.Append("         [QuickCallSystem], \n");
            cmd.Append("         [DeliveryMessageType], \n");
            cmd.Append("         [OldBookingID], \n");
            cmd.Append("         [OldActor_ID], \n");
            cmd.Append("         [OldBusiness_ID], \n");
            cmd.Append("         [OldRespEmployee_ID], \n");
            cmd.Append("         [OldResource_ID] \n");
            cmd.Append("  FROM   [BookingImport] \n");
            // A row whose Actor_ID is NULL matches neither this test nor the Actor_ID <> 0 test on
            // the cursor. Such a row is not logged, not deleted and not imported, so it stays in
            // BookingImport.
            cmd.Append("  WHERE  Actor_ID = 0 \n");
            cmd.Append(" \n");
            cmd.Append("  DELETE FROM BookingImport \n");
            cmd.Append("  WHERE  Actor_ID = 0 \n");
            cmd.Append(" \n");
            // The cursor reads only rows that have an actor. Because the Actor_ID = 0 rows were
            // already deleted, the filter here and the one above split the staged rows into two
            // sets that do not overlap.
            cmd.Append("  DECLARE c CURSOR FORWARD_ONLY FOR \n");
            // The cursor reads 22 columns. Several staged columns that are copied to the log, such
            // as BookingID, Recall_GUID, QuickCallSystem and OldBookingID, are not read here, so
            // an imported booking does not receive them.
            cmd.Append("    SELECT [Actor_ID], \n");
            cmd.Append("           [Business_ID], \n");
            cmd.Append("           [RegDate], \n");
            cmd.Append("           [RevDate], \n");
            cmd.Append("           [Duration], \n");
            cmd.Append("           [AllDayEvent], \n");
            cmd.Append("           [IsRecurring], \n");
            cmd.Append("           [Description], \n");
            cmd.Append("           [BookingCode], \n");
            cmd.Append("           [Busy], \n");
            cmd.Append("           [Private], \n");
            cmd.Append("           [RespEmployee_ID], \n");
            cmd.Append("           [Resource_ID], \n");
            cmd.Append("           [Start], \n");
            cmd.Append("           [End], \n");
            cmd.Append("           [SetToBeCalled], \n");
            cmd.Append("           [Called], \n");
            cmd.Append("           [AnnouncedDidNotTurnedUp], \n");
            // Only the two FETCH statements depend on this column order. The inserts in the loop
            // refer to the variables by name, so their column lists can use a different order, as
            // the BookingObject insert does with Status.
            cmd.Append("           [Status], \n");
            cmd.Append("           [PatientHasArrived], \n");
            cmd.Append("           [DeliveryMessageType], \n");
            cmd.Append("           [BookingCategory_GUID] \n");
            cmd.Append("    FROM   BookingImport \n");
            // No statement in the procedure removes imported rows from BookingImport. Each run
            // therefore reads every row with a nonzero Actor_ID that is present at that time.
            cmd.Append("    WHERE  Actor_ID <> 0 \n");
            cmd.Append(" \n");
            // OPEN runs the cursor's SELECT. Because the cursor is FORWARD_ONLY, the rows are read
            // once, from first to last, with no moving back.
            cmd.Append("  OPEN c \n");
            cmd.Append(" \n");
            // The variable order in this FETCH must match the cursor's column list exactly,
            // because FETCH assigns by position. The FETCH at the end of the loop must use the
            // same order.
            cmd.Append("  FETCH c INTO @Actor_ID, @Business_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @RespEmployee_ID, @Resource_ID, @Start, @End, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @Status, @PatientHasArrived, @DeliveryMessageType, @BookingCategory_GUID \n");
            cmd.Append(" \n");
            // The loop continues while the last FETCH returned a row. An empty BookingImport skips
            // the loop completely.
            cmd.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            cmd.Append("    BEGIN \n");
            // Each staged row becomes three linked rows. BaseBookingObject is written first
            // because it produces the identity that BookingObject and Period use as their key.
            cmd.Append("        INSERT INTO BaseBookingObject \n");
            // The category, the descriptive flags, the duration and the registration dates go into
            // BaseBookingObject. The scheduling fields go into BookingObject below.
            cmd.Append("                    (Business_ID, \n");
            cmd.Append("                     RegDate, \n");
            cmd.Append("                     RevDate, \n");
            cmd.Append("                     Duration, \n");
            cmd.Append("                     AllDayEvent, \n");
            cmd.Append("                     IsRecurring, \n");
            cmd.Append("                     [Description], \n");
            cmd.Append("                     BookingCode, \n");
            cmd.Append("                     Busy, \n");
            cmd.Append("                     Private, \n");
            cmd.Append("                     BookingCategory_GUID) \n");
            cmd.Append("        VALUES      (@Business_ID, \n");
            cmd.Append("                     @RegDate, \n");
            cmd.Append("                     @RevDate, \n");
            cmd.Append("                     @Duration, \n");
            cmd.Append("                     @AllDayEvent, \n");
            cmd.Append("                     @IsRecurring, \n");
            cmd.Append("                     @Description, \n");
            cmd.Append("                     @BookingCode, \n");
            cmd.Append("                     @Busy, \n");
            cmd.Append("                     @Private, \n");
            cmd.Append("                     @BookingCategory_GUID) \n");
            cmd.Append(" \n");
            // The new identity from the BaseBookingObject insert becomes the BookingID of the
            // BookingObject row and the Booking_ID of the Period row. The search procedure above
            // joins these three tables on this value.
            cmd.Append("        SET @ID = @@IDENTITY \n");
            cmd.Append(" \n");
            // The BookingObject row holds the actor, the responsible employee, the resource, the
            // times and the status. The search procedure treats a period as busy only when its
            // BookingObject has STATUS = 1 and its BaseBookingObject has Busy = 1. Imported rows
            // therefore count as busy time only when their staged Status and Busy hold those
            // values.
            cmd.Append("        INSERT INTO BookingObject \n");
            cmd.Append("                    (BookingID, \n");
            cmd.Append("                     Actor_ID, \n");
            cmd.Append("                     RespEmployee_ID, \n");
            cmd.Append("                     Resource_ID, \n");
            cmd.Append("                     [Start], \n");
            cmd.Append("                     [End], \n");
            cmd.Append("                     Status, \n");
            cmd.Append("                     SetToBeCalled, \n");
            cmd.Append("                     Called, \n");
            cmd.Append("                     AnnouncedDidNotTurnedUp, \n");
            cmd.Append("                     PatientHasArrived, \n");
            cmd.Append("                     DeliveryMessageType) \n");
            // Using @ID here ties this row to the BaseBookingObject row inserted in the same pass
            // of the loop.
            cmd.Append("        VALUES      (@ID, \n");
            cmd.Append("                     @Actor_ID, \n");
            cmd.Append("                     @RespEmployee_ID, \n");
            cmd.Append("                     @Resource_ID, \n");
            cmd.Append("                     @Start, \n");
            cmd.Append("                     @End, \n");
            cmd.Append("                     @Status, \n");
            cmd.Append("                     @SetToBeCalled, \n");
            cmd.Append("                     @Called, \n");
            cmd.Append("                     @AnnouncedDidNotTurnedUp, \n");
            cmd.Append("                     @PatientHasArrived, \n");
            cmd.Append("                     @DeliveryMessageType) \n");
            cmd.Append(" \n");
            // The Period row is given to the responsible employee, with the booking's start, end
            // and duration. SearchFreeWorkPeriodsBELSAVEL reads these periods by Employee_ID when it
            // finds busy time.
            cmd.Append("        INSERT INTO [Period] \n");
            cmd.Append("                    ([Booking_ID], \n");
            cmd.Append("                     [Employee_ID], \n");
            cmd.Append("                     [PeriodStart], \n");
            cmd.Append("                     [PeriodEnd], \n");
            cmd.Append("                     [PeriodDuration], \n");
            cmd.Append("                     [Pride]) \n");
            cmd.Append("        VALUES      ( @ID, \n");
            // Employee_ID comes from @RespEmployee_ID, not from @Actor_ID. PeriodDuration is the
            // staged @Duration copied as is, not a value computed from @Start and @End. For
            // example, a staged row from 09:00 to 09:30 with Duration 45 gets a period of
            // 09:00-09:30 with PeriodDuration 45.
            cmd.Append("                      @RespEmployee_ID, \n");
            cmd.Append("                      @Start, \n");
            cmd.Append("                      @End, \n");
            cmd.Append("                      @Duration, \n");
            // The last column receives the constant 1 for every imported period.
            cmd.Append("                      1 ) \n");
            cmd.Append(" \n");
            // This fetch moves to the next row, and the WHILE test above checks its status.
            cmd.Append("        FETCH c INTO @Actor_ID, @Business_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @RespEmployee_ID, @Resource_ID, @Start, @End, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @Status, @PatientHasArrived, @DeliveryMessageType, @BookingCategory_GUID \n");
            // END closes the loop body, and control returns to the WHILE test after each fetch.
            cmd.Append("    END \n");
            cmd.Append(" \n");
            // Closing and deallocating the cursor frees it and releases the name c, so a later run
            // in the same session can declare the cursor again.
            cmd.Append("  CLOSE c \n");
            cmd.Append(" \n");
            // As the last fragment, this piece has no trailing newline. The batch ends with
            // DEALLOCATE and nothing after it.
            cmd.Append("  DEALLOCATE c ");

            // ToString joins all the appended pieces into the single script string that the SP
            // carries.
            sp.CommandLine = cmd.ToString();

            // Each call returns a new SP holding its own copy of the script text.
            return sp;
        }
    }
}
