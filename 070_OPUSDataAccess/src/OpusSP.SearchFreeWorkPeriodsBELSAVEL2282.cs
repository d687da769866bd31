/*
 * Builds the T-SQL CREATE PROCEDURE script for SearchFreeWorkPeriodsBELSAVEL as plain text and
 * returns it inside an SP object; nothing here runs the SQL. The procedure works out when an
 * employee's resources are free between @StartDate and @EndDate and keeps only the free time that
 * falls inside the employee's work periods at the business. It then clips that time to matching
 * preblocks and pairs each slot with the booking models it may be booked as. Data passes through a
 * chain of table variables in a fixed order: booking models, employee busy periods, resource
 * bookings, free resource gaps, work periods, free time inside work periods, preblock slots, and
 * finally an include set and an exclude set that are unioned.
 */
using System;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;
using System.Linq;
using System.Windows.Forms;
using System.Text;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
        /// <summary>
        /// The attribute carries the same procedure name and the same Opus71/2187 and Opus71/2282
        /// value pairs that the SP constructor below receives, plus 6501 and a build kind that the
        /// constructor does not take.
        /// </summary>
        [OpusDB("SearchFreeWorkPeriodsBELSAVEL", 6501, OpusAppVer.Opus71, 2187, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2282)]
        public SP SearchFreeWorkPeriodsBELSAVEL2282()
        {
            // The SP holds the procedure name, both version pairs and a description; its
            // CommandLine is set only after the whole script has been appended.
            SP mySP = new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2187, "Stored procdure used by the internet timebook to retrieve free timeslots", OpusAppVer.Opus71, 2282);

            // Every Append ends with \n, so each call becomes one SQL line; the inline -- comments
            // in the script depend on this, because a -- comment runs to the end of its line and
            // would otherwise swallow the rest of the procedure.
            StringBuilder cl = new StringBuilder();
            cl.Append("CREATE PROCEDURE [dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate       DATETIME, \n");
            cl.Append("                                                   @EndDate         DATETIME, \n");
            cl.Append("                                                   @Weekdays        VARCHAR(MAX), \n");
            cl.Append("                                                   @EmployeeID      INT, \n");
            cl.Append("                                                   @BusinessID      INT, \n");
            // Leaving @BookingModelIDs NULL selects the settings-driven lookup of booking models
            // below; any other value is used as the explicit list.
            cl.Append("                                                   @BookingModelIDs VARCHAR(MAX) = NULL) \n");
            cl.Append("AS \n");
            cl.Append("  BEGIN \n");
            // Suppresses the rows-affected message that each of the many table-variable INSERTs
            // would otherwise send to the client before the final result set.
            cl.Append("      SET NOCOUNT ON \n");
            cl.Append(" \n");
            // The comparison uses full date-times, so equal start and end values pass; a reversed
            // range raises a severity 11 error to the caller.
            cl.Append("      IF @StartDate > @EndDate \n");
            cl.Append("        BEGIN \n");
            cl.Append("            RAISERROR ('@StartDate must be less than or equal to @EndDate',11,1) \n");
            cl.Append("        END \n");
            cl.Append(" \n");
            cl.Append("      --By determining which bookingmodel filter applies    \n");
            // @BookingModels holds the model IDs that later limit which booking models a slot may
            // be paired with, in both the include and the exclude result sets.
            cl.Append("      DECLARE @BookingModels TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           BookingModel_ID INT \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --If no bookingmodels are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.     \n");
            cl.Append("      --Otherwise use the specified bookingmodels    \n");
            // A NULL list means the models come from the registry setting (employee, business or
            // enterprise level); otherwise the caller's list is used as given.
            cl.Append("      IF( @BookingModelIDs IS NULL ) \n");
            cl.Append("        BEGIN \n");
            cl.Append("            --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check) \t\t\t    \n");
            // This scalar subquery raises an error if BusinessActor returns more than one matching
            // row; with none, @EnterPriseID is NULL and, under the default ANSI_NULLS ON, the
            // Enterprise_ID branch of the setting lookup matches nothing.
            cl.Append("            DECLARE @EnterPriseID INT =(SELECT Enterprise_ID \n");
            cl.Append("              FROM   BusinessActor \n");
            cl.Append("              WHERE  ActorID = @BusinessID \n");
            cl.Append("                     AND Enterprise_ID IS NOT NULL) \n");
            cl.Append("            --Get the bookingmodels from the settings. The SettingID for the internettimebooking lists is 376     \n");
            // SQL Server sorts NULL lowest, so DESC puts rows with an Employee_ID first and, among
            // the remaining rows, those with a Business_ID before those without. TOP(1) then takes
            // the most specific match: with an employee row holding 12 and a business row holding
            // 7, the list ID becomes 12. The value is converted implicitly to INT.
            cl.Append("            DECLARE @bookingModelListID INT =(SELECT TOP(1) SettingValue \n");
            cl.Append("              FROM   RegSetting \n");
            cl.Append("              WHERE  Setting_ID = 376 \n");
            cl.Append("                     AND ( ( Employee_ID = @EmployeeID \n");
            cl.Append("                             AND Business_ID = @BusinessID ) \n");
            cl.Append("                            OR ( Business_ID = @BusinessID \n");
            cl.Append("                                 AND Employee_ID IS NULL ) \n");
            cl.Append("                            OR ( Enterprise_ID = @EnterPriseID ) ) \n");
            cl.Append("              ORDER  BY Employee_ID DESC, \n");
            cl.Append("                        Business_ID DESC) \n");
            cl.Append(" \n");
            // PRINT sends the chosen list ID as an informational message, not as a result set.
            cl.Append("            PRINT @bookingModelListID \n");
            cl.Append(" \n");
            // A missing setting or a value below 1 falls back to every booking model flagged
            // UseInCreateInWeb = 1.
            cl.Append("            IF( @bookingModelListID IS NULL \n");
            cl.Append("                 OR @bookingModelListID < 1 ) \n");
            cl.Append("              BEGIN \n");
            cl.Append("                  INSERT INTO @BookingModels \n");
            cl.Append("                  SELECT DISTINCT( BookingModelID ) \n");
            cl.Append("                  FROM   BookingModel \n");
            cl.Append("                  WHERE  UseInCreateInWeb = 1 \n");
            cl.Append("              END \n");
            cl.Append("            ELSE \n");
            cl.Append("              BEGIN \n");
            // Otherwise only the models linked to that booking model list are used.
            cl.Append("                  INSERT INTO @BookingModels \n");
            cl.Append("                  SELECT DISTINCT( BookingModel_ID ) \n");
            cl.Append("                  FROM   lnkBookingModelList \n");
            cl.Append("                  WHERE  BookingModelList_ID = @bookingModelListID \n");
            cl.Append("              END \n");
            cl.Append("        END \n");
            cl.Append("      ELSE \n");
            cl.Append("        BEGIN \n");
            cl.Append("            INSERT INTO @BookingModels \n");
            // INSERT without a column list takes SELECT * directly, so Getarraylist must return
            // exactly one column convertible to INT.
            cl.Append("            SELECT * \n");
            cl.Append("            FROM   Getarraylist(@BookingModelIDs) \n");
            cl.Append("        END \n");
            cl.Append(" \n");
            // @BookingPeriod holds the employee's own busy time. Each row is tagged with
            // @EmployeeID so that it can later be joined to every resource linked to the employee.
            cl.Append("      DECLARE @BookingPeriod TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           PeriodStart SMALLDATETIME, \n");
            cl.Append("           PeriodEnd   SMALLDATETIME, \n");
            cl.Append("           Employee_ID INT \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --Alla perioder som ligger på behandlaren.        \n");
            // Busy periods of the employee that overlap the range, including one that begins
            // before @StartDate and runs into the range; its start is cut to @StartDate.
            cl.Append("      INSERT INTO @BookingPeriod \n");
            cl.Append("                  (PeriodStart, \n");
            cl.Append("                   PeriodEnd, \n");
            cl.Append("                   Employee_ID) \n");
            // The overlap filter tests Period.PeriodStart and PeriodEnd, but the stored values
            // come from BookingObject.Start and End and are rounded to SMALLDATETIME minutes.
            cl.Append("      (SELECT (CASE WHEN dbo.BookingObject.Start > @StartDate THEN dbo.BookingObject.Start ELSE @StartDate END), \n");
            cl.Append("              dbo.BookingObject.[End], \n");
            cl.Append("              @EmployeeID \n");
            cl.Append("       FROM   dbo.Period \n");
            cl.Append("              INNER JOIN dbo.BookingObject \n");
            cl.Append("                      ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID \n");
            cl.Append("              INNER JOIN dbo.BaseBookingObject \n");
            cl.Append("                      ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID \n");
            cl.Append("       WHERE  ( period.Employee_ID = @EmployeeID ) \n");
            cl.Append("              AND BookingObject.STATUS = 1 \n");
            cl.Append("              AND BaseBookingObject.Busy = 1 \n");
            // The row is kept when it starts at or before @EndDate and ends strictly after
            // @StartDate. A period ending exactly at @StartDate is left out, while one starting
            // exactly at @EndDate is kept.
            cl.Append("              AND period.PeriodStart <= @EndDate AND period.PeriodEnd > @StartDate) \n");
            cl.Append(" \n");
            // @SearchBookings collects every busy interval per resource. The identity Uniqueifier
            // lets the UNIQUE CLUSTERED key accept identical intervals on the same resource, which
            // the two inserts below can produce. The key clusters rows by resource and start for
            // the gap searches.
            cl.Append("      DECLARE @SearchBookings TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           PeriodStart SMALLDATETIME, \n");
            cl.Append("           PeriodEnd   SMALLDATETIME, \n");
            cl.Append("           Resource_ID INT, \n");
            cl.Append("           Uniqueifier INT NOT NULL IDENTITY(1, 1), \n");
            cl.Append("           UNIQUE CLUSTERED (Resource_ID, PeriodStart, PeriodEnd, Uniqueifier) \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --Alla bokningar som ligger på behandlarens resurser       \n");
            cl.Append("      INSERT INTO @SearchBookings \n");
            cl.Append("                  (PeriodStart, \n");
            cl.Append("                   PeriodEnd, \n");
            cl.Append("                   Resource_ID) \n");
            // As in @BookingPeriod, each stored start is the later of the booking start and
            // @StartDate.
            cl.Append("      (SELECT (CASE WHEN Booking.Start > @StartDate THEN Booking.Start ELSE @StartDate END) AS PeriodStart, \n");
            cl.Append("              Booking.[End]       AS PeriodEnd, \n");
            cl.Append("              Booking.Resource_ID AS Resource_ID \n");
            cl.Append("       FROM   Booking \n");
            // Only bookings on resources linked to the employee through lnkEmployeeResource are
            // collected.
            cl.Append("       WHERE  ( Booking.Resource_ID IN (SELECT Resource_ID \n");
            cl.Append("                                        FROM   lnkEmployeeResource \n");
            cl.Append("                                        WHERE  Employee_ID = @EmployeeID) ) \n");
            cl.Append("              AND Booking.STATUS = 1 \n");
            cl.Append("              AND Booking.Busy = 1 \n");
            cl.Append("              AND Booking.Start <= @EndDate AND Booking.[End] > @StartDate) \n");
            cl.Append(" \n");
            // Each employee busy period is copied onto every resource linked to the employee, so
            // that time blocks all of that employee's resources. Example: an employee linked to
            // resources 3 and 4 with a busy period from 10:00 to 11:00 adds two rows, one for each
            // resource.
            cl.Append("      INSERT INTO @SearchBookings \n");
            cl.Append("                  (PeriodStart, \n");
            cl.Append("                   PeriodEnd, \n");
            cl.Append("                   Resource_ID) \n");
            cl.Append("      (SELECT bookingPeriod.PeriodStart, \n");
            cl.Append("              bookingPeriod.PeriodEnd, \n");
            cl.Append("              lnk.Resource_ID \n");
            cl.Append("       FROM   @BookingPeriod AS bookingPeriod \n");
            cl.Append("              JOIN lnkEmployeeResource lnk \n");
            cl.Append("                ON lnk.Employee_ID = bookingPeriod.Employee_ID) \n");
            cl.Append(" \n");
            // @FreeResourceTime holds candidate free gaps per resource, using the same Uniqueifier
            // scheme as @SearchBookings.
            cl.Append("      DECLARE @FreeResourceTime TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           Resource_ID INT, \n");
            cl.Append("           StartDate   SMALLDATETIME, \n");
            cl.Append("           EndDate     SMALLDATETIME, \n");
            cl.Append("           Uniqueifier INT NOT NULL IDENTITY(1, 1), \n");
            cl.Append("           UNIQUE CLUSTERED (Resource_ID, StartDate, EndDate, Uniqueifier) \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --Leta upp alla luckor på resurserna        \n");
            cl.Append("      INSERT INTO @FreeResourceTime \n");
            cl.Append("                  (Resource_ID, \n");
            cl.Append("                   StartDate, \n");
            cl.Append("                   EndDate) \n");
            // A gap opens where a busy interval ends and runs to the earliest start strictly after
            // that end on the same resource, or NULL when none follows. Example on one resource:
            // with 09:00-10:00, 09:30-11:00 and 13:00-14:00, the gaps are 11:00-13:00 and
            // 14:00-NULL.
            cl.Append("      (SELECT theStart.Resource_ID, \n");
            cl.Append("              theStart.PeriodEnd                                   AS StartDate, \n");
            cl.Append("              (SELECT Min(theEnd.PeriodStart) \n");
            cl.Append("               FROM   @SearchBookings theEnd \n");
            cl.Append("               WHERE  theEnd.Resource_ID = theStart.Resource_ID \n");
            cl.Append("                      AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate \n");
            cl.Append("       FROM   @SearchBookings theStart \n");
            // An interval is skipped when another interval on the resource starts at or before its
            // end and runs past it. In the example, 09:00-10:00 is skipped because 09:30-11:00
            // covers 10:00, so no gap opens inside busy time.
            cl.Append("       WHERE  NOT EXISTS (SELECT * \n");
            cl.Append("                          FROM   @SearchBookings After \n");
            cl.Append("                          WHERE  theStart.Resource_ID = After.Resource_ID \n");
            cl.Append("                                 AND After.PeriodStart <= theStart.PeriodEnd \n");
            cl.Append("                                 AND After.PeriodEnd > theStart.PeriodEnd) \n");
            // UNION drops duplicate rows, for example two identical intervals opening the same
            // gap.
            cl.Append("       UNION \n");
            cl.Append("       SELECT Resource_ID, \n");
            cl.Append("              @StartDate, \n");
            cl.Append("              Min(PeriodStart) \n");
            cl.Append("       FROM   @SearchBookings \n");
            cl.Append("       GROUP  BY Resource_ID \n");
            // Adds one row per resource from @StartDate to that resource's earliest busy start,
            // kept only when @StartDate is not before that start.
            cl.Append("       HAVING @StartDate >= Min(PeriodStart)) \n");
            cl.Append(" \n");
            // A NULL end means no busy interval starts after the gap opens, so the gap runs to the
            // end of the search range.
            cl.Append("      UPDATE @FreeResourceTime \n");
            cl.Append("      SET    EndDate = @EndDate \n");
            cl.Append("      WHERE  EndDate IS NULL \n");
            cl.Append(" \n");
            // Adds the gap before the first busy interval for each resource that has any. When
            // that interval starts at @StartDate, the row has zero length, and it may repeat a row
            // from the UNION above.
            cl.Append("      INSERT INTO @FreeResourceTime \n");
            cl.Append("                  (Resource_ID, \n");
            cl.Append("                   StartDate, \n");
            cl.Append("                   EndDate) \n");
            cl.Append("      SELECT Resource_ID, \n");
            cl.Append("             @StartDate                AS StartDate, \n");
            cl.Append("             Min(bookings.PeriodStart) AS EndDate \n");
            cl.Append("      FROM   @SearchBookings AS bookings \n");
            cl.Append("      GROUP  BY Resource_ID \n");
            cl.Append(" \n");
            // A resource linked to the employee gets the whole range as one free row when none of
            // its @SearchBookings rows starts at or after @StartDate or ends at or before
            // @EndDate.
            cl.Append("      INSERT INTO @FreeResourceTime \n");
            cl.Append("                  (Resource_ID, \n");
            cl.Append("                   StartDate, \n");
            cl.Append("                   EndDate) \n");
            cl.Append("      SELECT Resource_ID, \n");
            cl.Append("             @StartDate AS StartDate, \n");
            cl.Append("             @EndDate   AS EndDate \n");
            cl.Append("      FROM   lnkEmployeeResource lnk \n");
            cl.Append("      WHERE  lnk.Employee_ID = @EmployeeID \n");
            cl.Append("             AND NOT EXISTS (SELECT 1 \n");
            cl.Append("                             FROM   @SearchBookings \n");
            cl.Append("                             WHERE  ( PeriodStart >= @StartDate \n");
            cl.Append("                                       OR PeriodEnd <= @EndDate ) \n");
            cl.Append("                                    AND Resource_ID = lnk.Resource_ID) \n");
            // GROUP BY keeps a single row per resource even if lnkEmployeeResource lists the same
            // pair more than once.
            cl.Append("      GROUP  BY Resource_ID \n");
            cl.Append(" \n");
            // @WorkPeriods holds the employee's work periods at the business that touch the range,
            // on resources that have free time.
            cl.Append("      DECLARE @WorkPeriods TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           Employee_ID INT, \n");
            cl.Append("           Business_ID INT, \n");
            cl.Append("           Resource_ID INT, \n");
            cl.Append("           PeriodStart SMALLDATETIME, \n");
            cl.Append("           PeriodEnd   SMALLDATETIME \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --Slå samman alla arbetstider    \n");
            cl.Append("      INSERT INTO @WorkPeriods \n");
            cl.Append("                  (Employee_ID, \n");
            cl.Append("                   Business_ID, \n");
            cl.Append("                   Resource_ID, \n");
            cl.Append("                   PeriodStart, \n");
            cl.Append("                   PeriodEnd) \n");
            // DISTINCT drops WorkPeriod rows that repeat the same five columns.
            cl.Append("      SELECT DISTINCT Employee_ID, \n");
            cl.Append("                      Business_ID, \n");
            cl.Append("                      Resource_ID, \n");
            cl.Append("                      PeriodStart, \n");
            cl.Append("                      PeriodEnd \n");
            cl.Append("      FROM   WorkPeriod \n");
            cl.Append("      WHERE  Employee_ID = @EmployeeID \n");
            cl.Append("             AND Business_ID = @BusinessID \n");
            // Resources with no row in @FreeResourceTime cannot hold a slot, so their work periods
            // are skipped here.
            cl.Append("             AND Resource_ID IN (SELECT Resource_ID \n");
            cl.Append("                                 FROM   @FreeResourceTime) \n");
            // The four inclusive BETWEEN tests accept any work period that overlaps or touches the
            // range. With a range of 10:00-12:00, a period from 08:00 to 10:00 is kept, and so is
            // one from 08:00 to 18:00, which matches only the third test.
            cl.Append("             AND ( ( PeriodStart BETWEEN @StartDate AND @EndDate ) \n");
            cl.Append("                    OR ( PeriodEnd BETWEEN @StartDate AND @EndDate ) \n");
            cl.Append("                    OR ( @StartDate BETWEEN PeriodStart AND PeriodEnd ) \n");
            cl.Append("                    OR ( @EndDate BETWEEN PeriodStart AND PeriodEnd ) ) \n");
            cl.Append(" \n");
            // @FreeEmployeeTimeInWP holds the intersection of each free gap with each work period
            // on the same resource.
            cl.Append("      DECLARE @FreeEmployeeTimeInWP TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           Employee_ID INT, \n");
            cl.Append("           Business_ID INT, \n");
            cl.Append("           Resource_ID INT, \n");
            cl.Append("           StartDate   SMALLDATETIME, \n");
            cl.Append("           EndDate     SMALLDATETIME \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      --Ta bort alla behandlarluckor som inte är inom arbetstid, blir flera rader om man har arbetstid på flera resurser       \n");
            // The four unioned cases cover each way a free gap and a work period can overlap. A
            // gap that meets several work periods yields one row for each.
            cl.Append("      INSERT INTO @FreeEmployeeTimeInWP \n");
            cl.Append("                  (Employee_ID, \n");
            cl.Append("                   Business_ID, \n");
            cl.Append("                   Resource_ID, \n");
            cl.Append("                   StartDate, \n");
            cl.Append("                   EndDate) \n");
            cl.Append("      ( \n");
            cl.Append("      --WP completely in FT       \n");
            // Also covers a free gap that spans the whole work period, since both work period ends
            // then lie inside the gap.
            cl.Append("      SELECT WP.Employee_ID, \n");
            cl.Append("             WP.Business_ID, \n");
            cl.Append("             WP.Resource_ID, \n");
            cl.Append("             WP.PeriodStart, \n");
            cl.Append("             WP.PeriodEnd \n");
            cl.Append("      FROM   @FreeResourceTime FET, \n");
            cl.Append("             @WorkPeriods WP \n");
            cl.Append("      WHERE  FET.Resource_ID = WP.Resource_ID \n");
            cl.Append("             AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate \n");
            cl.Append("             AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate \n");
            cl.Append("      UNION \n");
            cl.Append("      --FT completely in WP       \n");
            cl.Append("      SELECT WP.Employee_ID, \n");
            cl.Append("             WP.Business_ID, \n");
            cl.Append("             WP.Resource_ID, \n");
            cl.Append("             FET.StartDate, \n");
            cl.Append("             FET.EndDate \n");
            cl.Append("      FROM   @FreeResourceTime FET, \n");
            cl.Append("             @WorkPeriods WP \n");
            cl.Append("      WHERE  FET.Resource_ID = WP.Resource_ID \n");
            cl.Append("             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cl.Append("             AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cl.Append("      UNION \n");
            // Example: a work period from 08:00 to 16:00 and a free gap from 14:00 to 18:00 give
            // 14:00-16:00.
            cl.Append("      --FT end of WP       \n");
            cl.Append("      SELECT WP.Employee_ID, \n");
            cl.Append("             WP.Business_ID, \n");
            cl.Append("             WP.Resource_ID, \n");
            cl.Append("             FET.StartDate, \n");
            cl.Append("             WP.PeriodEnd AS EndDate \n");
            cl.Append("      FROM   @FreeResourceTime FET, \n");
            cl.Append("             @WorkPeriods WP \n");
            cl.Append("      WHERE  FET.Resource_ID = WP.Resource_ID \n");
            cl.Append("             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cl.Append("             AND FET.EndDate > WP.PeriodEnd \n");
            // Excludes the zero-length row that a gap opening exactly at the work period end would
            // give.
            cl.Append("             AND FET.StartDate <> WP.PeriodEnd \n");
            cl.Append("       UNION \n");
            // Example: a work period from 08:00 to 16:00 and a free gap from 06:00 to 10:00 give
            // 08:00-10:00; the <> test drops a gap that ends exactly at the work period start.
            cl.Append("       --FT begining of WP       \n");
            cl.Append("       SELECT WP.Employee_ID, \n");
            cl.Append("              WP.Business_ID, \n");
            cl.Append("              WP.Resource_ID, \n");
            cl.Append("              WP.PeriodStart AS StartDate, \n");
            cl.Append("              FET.EndDate \n");
            cl.Append("       FROM   @FreeResourceTime FET, \n");
            cl.Append("              @WorkPeriods WP \n");
            cl.Append("       WHERE  FET.Resource_ID = WP.Resource_ID \n");
            cl.Append("              AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cl.Append("              AND FET.StartDate < WP.PeriodStart \n");
            cl.Append("              AND FET.EndDate <> WP.PeriodStart) \n");
            cl.Append(" \n");
            // @BELSAVELTimeSlots keeps each free interval clipped to a preblock, with the
            // PreblockID used afterwards to look up booking categories.
            cl.Append("      DECLARE @BELSAVELTimeSlots TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           EmployeeID  INT, \n");
            cl.Append("           BusinessID  INT, \n");
            cl.Append("           ResourceID  INT, \n");
            cl.Append("           PreblockID  INT, \n");
            cl.Append("           PeriodStart SMALLDATETIME, \n");
            cl.Append("           PeriodEnd   SMALLDATETIME \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      INSERT INTO @BELSAVELTimeSlots \n");
            cl.Append("                  (EmployeeID, \n");
            cl.Append("                   BusinessID, \n");
            cl.Append("                   ResourceID, \n");
            cl.Append("                   PreblockID, \n");
            cl.Append("                   PeriodStart, \n");
            cl.Append("                   PeriodEnd) \n");
            cl.Append("      (SELECT a.Employee_ID, \n");
            cl.Append("              a.Business_ID, \n");
            cl.Append("              a.Resource_ID, \n");
            cl.Append("              p.PreblockID, \n");
            // The slot runs from the later of the two starts to the earlier of the two ends.
            // Example: free time from 10:00 to 15:00 and a preblock from 12:00 to 17:00 give
            // 12:00-15:00.
            cl.Append("              CASE \n");
            cl.Append("                WHEN a.StartDate >= p.Start THEN a.StartDate \n");
            cl.Append("                ELSE p.Start \n");
            cl.Append("              END AS TimeSlotStart, \n");
            cl.Append("              CASE \n");
            cl.Append("                WHEN a.EndDate <= p.[End] THEN a.EndDate \n");
            cl.Append("                ELSE p.[End] \n");
            cl.Append("              END AS TimeSlotEnd \n");
            cl.Append("       FROM   @FreeEmployeeTimeInWP a \n");
            // A preblock only applies when its business, employee and resource all match the free
            // interval.
            cl.Append("              INNER JOIN Preblock p \n");
            cl.Append("                      ON a.Business_ID = p.Business_ID \n");
            cl.Append("                         AND a.Employee_ID = p.Employee_ID \n");
            cl.Append("                         AND a.Resource_ID = p.Resource_ID \n");
            // These tests keep intervals that overlap the preblock; a preblock lying wholly inside
            // the free interval is caught by the last test.
            cl.Append("       WHERE  ( ( a.StartDate BETWEEN p.Start AND p.[End] ) \n");
            cl.Append("                 OR ( a.EndDate BETWEEN p.Start AND p.[End] ) \n");
            cl.Append("                 OR ( p.Start BETWEEN a.EndDate AND a.StartDate ) \n");
            cl.Append("                 OR ( p.[End] BETWEEN a.StartDate AND a.EndDate ) )) \n");
            cl.Append(" \n");
            // Its DATETIME columns receive SMALLDATETIME values, which convert implicitly.
            cl.Append("      DECLARE @resultInclude TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           EmployeeID     INT, \n");
            cl.Append("           BusinessID     INT, \n");
            cl.Append("           ResourceID     INT, \n");
            cl.Append("           PeriodStart    DATETIME, \n");
            cl.Append("           PeriodEnd      DATETIME, \n");
            cl.Append("           BookingModelID INT \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            cl.Append("      INSERT INTO @resultInclude \n");
            cl.Append("      --Filter out duplicates and apply bookingmodel filter (if any)      \n");
            cl.Append("      SELECT DISTINCT EmployeeID, \n");
            cl.Append("                      BusinessID, \n");
            cl.Append("                      ResourceID, \n");
            cl.Append("                      PeriodStart, \n");
            cl.Append("                      PeriodEnd, \n");
            cl.Append("                      bm.BookingModelID \n");
            cl.Append("      FROM   @BELSAVELTimeSlots belsavel \n");
            // Both LEFT JOINs act as inner joins, because the WHERE clause requires non-NULL
            // values from lnk and bm.
            cl.Append("             LEFT JOIN lnkPreblockBookingCategory lnk \n");
            cl.Append("                    ON belsavel.PreblockID = lnk.Preblock_ID \n");
            cl.Append("             LEFT JOIN BookingModel bm \n");
            cl.Append("                    ON bm.BookingCategory_GUID = lnk.BookingCategory_GUID \n");
            // A slot is offered for a model only if that model is in @BookingModels, its category
            // link allows the item, and the model is enabled for web creation.
            cl.Append("      WHERE  ( bm.BookingModelID IN (SELECT * \n");
            cl.Append("                                     FROM   @BookingModels) ) \n");
            cl.Append("             AND lnk.AllowItem = 1 \n");
            cl.Append("             AND bm.UseInCreateInWeb = 1 \n");
            cl.Append("             AND BookingModelID IS NOT NULL \n");
            // Drops zero-length slots, such as a free interval that only touches a preblock edge.
            cl.Append("             AND PeriodStart != PeriodEnd \n");
            cl.Append(" \n");
            cl.Append("      DECLARE @resultExclude TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           EmployeeID     INT, \n");
            cl.Append("           BusinessID     INT, \n");
            cl.Append("           ResourceID     INT, \n");
            cl.Append("           PeriodStart    DATETIME, \n");
            cl.Append("           PeriodEnd      DATETIME, \n");
            cl.Append("           BookingModelID INT \n");
            cl.Append("        ) \n");
            // @InvalidCategories lists the category and model pairs used to expand slots from
            // preblocks that exclude some categories.
            cl.Append("      DECLARE @InvalidCategories TABLE \n");
            cl.Append("        ( \n");
            cl.Append("           categoryID     UNIQUEIDENTIFIER, \n");
            cl.Append("           bookingModelID INT \n");
            cl.Append("        ) \n");
            cl.Append(" \n");
            // Type = 1 categories whose models pass the web and filter checks are collected here.
            cl.Append("      INSERT INTO @InvalidCategories \n");
            // The IS NOT NULL test makes the LEFT JOIN act as an inner join; a category with
            // several qualifying models yields one row per model.
            cl.Append("      SELECT bc.BookingCategoryGUID, \n");
            cl.Append("             bm.BookingModelID \n");
            cl.Append("      FROM   BookingCategory bc \n");
            cl.Append("             LEFT JOIN BookingModel bm \n");
            cl.Append("                    ON bc.BookingCategoryGUID = bm.BookingCategory_GUID \n");
            cl.Append("      WHERE  Type = 1 \n");
            cl.Append("             AND bm.BookingModelID IS NOT NULL \n");
            cl.Append("             AND bm.UseInCreateInWeb = 1 \n");
            cl.Append("             AND ( bm.BookingModelID IN (SELECT * \n");
            cl.Append("                                         FROM   @BookingModels) ) \n");
            cl.Append(" \n");
            // Slots from preblocks with an AllowItem = 0 link are cross-joined with every category
            // in @InvalidCategories that their own preblock does not mark with AllowItem = 0. Each
            // such slot is therefore offered for each of those booking models.
            cl.Append("      INSERT INTO @resultExclude \n");
            cl.Append("      --Filter out duplicates and apply bookingmodel filter (if any)      \n");
            cl.Append("      SELECT DISTINCT EmployeeID, \n");
            cl.Append("                      BusinessID, \n");
            cl.Append("                      ResourceID, \n");
            cl.Append("                      PeriodStart, \n");
            cl.Append("                      PeriodEnd, \n");
            cl.Append("                      ic.bookingModelID \n");
            cl.Append("      FROM   @BELSAVELTimeSlots belsavel \n");
            cl.Append("             LEFT JOIN lnkPreblockBookingCategory lnk \n");
            cl.Append("                    ON lnk.Preblock_ID = belsavel.PreblockID, \n");
            cl.Append("             @InvalidCategories ic \n");
            // Testing lnk.AllowItem in WHERE discards slots whose preblock has no category link. A
            // preblock with two AllowItem = 0 links yields the same rows twice, and DISTINCT
            // collapses them.
            cl.Append("      WHERE  lnk.AllowItem = 0 \n");
            // Example: a preblock excludes category A, and @InvalidCategories holds A with model 1
            // and B with model 2, so its slot is offered only for model 2.
            cl.Append("             AND ic.categoryID NOT IN (SELECT x.BookingCategory_GUID \n");
            cl.Append("                                       FROM   lnkPreblockBookingCategory x \n");
            cl.Append("                                       WHERE  x.Preblock_ID = belsavel.PreblockID \n");
            cl.Append("                                              AND x.AllowItem = 0) \n");
            cl.Append(" \n");
            // Both tables have the same column order, so SELECT * lines up. UNION drops rows found
            // in both sets, and the result columns are EmployeeID, BusinessID, ResourceID,
            // PeriodStart, PeriodEnd and BookingModelID.
            cl.Append("      SELECT * \n");
            cl.Append("      FROM   @resultExclude \n");
            cl.Append("      UNION \n");
            cl.Append("      SELECT * \n");
            cl.Append("      FROM   @resultInclude \n");
            cl.Append("  END ");

            // The complete script becomes the SP's CommandLine; the method only returns the object
            // and does not open a connection.
            mySP.CommandLine = cl.ToString();

            return mySP;
        }
	}
}
