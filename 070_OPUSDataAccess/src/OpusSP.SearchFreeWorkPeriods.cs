/*
 * Builds the text of a T-SQL CREATE PROCEDURE script that finds free time slots for a set of
 * employees, and returns it inside an SP object without running it. The procedure works in stages
 * through temporary tables. It collects the busy periods of the employees and of the resources
 * linked to them, and turns each set into gaps inside the search window. It then merges
 * back-to-back work periods and intersects the employee gaps first with those work periods and
 * then with the resource gaps. Each stage reads tables filled by earlier ones, so the order of the
 * statements in the string matters. The procedure returns two result sets: the slots filtered by
 * time of day, and the preblocks on the resources involved.
 */
#pragma warning disable
using OPUS.Main;
#pragma warning restore
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The name, the OpusAppVer.Opus71 value and 2004 here are the same values passed to the SP
        /// constructor below; 6500 appears only in the attribute.
        /// </summary>
        [OpusDB("SearchFreeWorkPeriods", 6500, OpusAppVer.Opus71, 2004)]
        public SP SearchFreeWorkPeriods()
        {

            // The SP holds this metadata and, once the last line sets CommandLine, the whole
            // script text; building it runs no SQL.
            SP sp = new SP("SearchFreeWorkPeriods", OpusAppVer.Opus71, 2004);
            // Every fragment ends in a space and newline, which keeps the SQL on separate lines.
            // Removing one would join keywords from adjacent fragments.
            StringBuilder cmdLine = new StringBuilder();
            // @Before and @After are times of day used only by the final slot filter. The two
            // dates bound the busy, booking, work-period and preblock queries.
            cmdLine.Append("CREATE PROCEDURE [dbo].[SearchFreeWorkPeriods] (@StartDate   DATETIME = NULL, \n");
            cmdLine.Append("                                               @EndDate     DATETIME = NULL, \n");
            cmdLine.Append("                                               @Before      TIME = NULL, \n");
            cmdLine.Append("                                               @After       TIME = NULL, \n");
            // The three list parameters have no defaults, so callers must pass them. Each is
            // expanded through Getarraylist into rows of IntValue, which the filters compare
            // against.
            cmdLine.Append("                                               @Weekdays    VARCHAR(MAX), \n");
            cmdLine.Append("                                               @EmployeeIDs VARCHAR(MAX), \n");
            cmdLine.Append("                                               @BusinessIDs VARCHAR(MAX)) \n");
            cmdLine.Append("AS \n");
            cmdLine.Append("  BEGIN \n");
            // NOCOUNT suppresses the row-count messages of the many INSERTs, so the caller sees
            // just the two SELECT result sets.
            cmdLine.Append("      SET NOCOUNT ON \n");
            // With no dates given, the window runs from the moment of the call to the same time
            // fourteen days later; a caller at noon gets noon to noon.
            cmdLine.Append("      SET @StartDate = Isnull(@StartDate, Getdate()) \n");
            cmdLine.Append("      SET @EndDate = Isnull(@EndDate, Dateadd(DAY, 14, Getdate())) \n");
            cmdLine.Append(" \n");
            // All temporary columns are SMALLDATETIME, so values copied from DATETIME columns are
            // rounded to the minute before any comparison.
            cmdLine.Append("      CREATE TABLE #BookingPeriod \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           PeriodStart SMALLDATETIME, \n");
            cmdLine.Append("           PeriodEnd   SMALLDATETIME, \n");
            cmdLine.Append("           Employee_ID INT \n");
            cmdLine.Append("        ) \n");
            cmdLine.Append("      CREATE TABLE #SearchBookings \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           PeriodStart SMALLDATETIME, \n");
            cmdLine.Append("           PeriodEnd   SMALLDATETIME, \n");
            cmdLine.Append("           Resource_ID INT \n");
            cmdLine.Append("        ) \n");
            cmdLine.Append("      CREATE TABLE #FreeResourceTime \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           Resource_ID INT, \n");
            cmdLine.Append("           StartDate   SMALLDATETIME, \n");
            cmdLine.Append("           EndDate     SMALLDATETIME \n");
            cmdLine.Append("        ) \n");
            cmdLine.Append("      CREATE TABLE #FreeEmployeeTime \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           Employee_ID INT, \n");
            cmdLine.Append("           StartDate   SMALLDATETIME, \n");
            cmdLine.Append("           EndDate     SMALLDATETIME \n");
            cmdLine.Append("        ) \n");
            cmdLine.Append("      CREATE TABLE #WorkPeriods \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           Employee_ID INT, \n");
            cmdLine.Append("           Business_ID INT, \n");
            cmdLine.Append("           Resource_ID INT, \n");
            cmdLine.Append("           PeriodStart SMALLDATETIME, \n");
            cmdLine.Append("           PeriodEnd   SMALLDATETIME \n");
            cmdLine.Append("        ) \n");
            // An employee gap can overlap work periods on several resources, so this table can
            // hold several rows for one gap, one per resource.
            cmdLine.Append("      CREATE TABLE #FreeEmployeeTimeInWP \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           Employee_ID INT, \n");
            cmdLine.Append("           Business_ID INT, \n");
            cmdLine.Append("           Resource_ID INT, \n");
            cmdLine.Append("           StartDate   SMALLDATETIME, \n");
            cmdLine.Append("           EndDate     SMALLDATETIME \n");
            cmdLine.Append("        ) \n");
            // The column names here have no underscores, and they become the column names of the
            // first result set.
            cmdLine.Append("      CREATE TABLE #AllFreeTimes \n");
            cmdLine.Append("        ( \n");
            cmdLine.Append("           EmployeeID  INT, \n");
            cmdLine.Append("           BusinessID  INT, \n");
            cmdLine.Append("           ResourceID  INT, \n");
            cmdLine.Append("           PeriodStart SMALLDATETIME, \n");
            cmdLine.Append("           PeriodEnd   SMALLDATETIME \n");
            cmdLine.Append("        ) \n");
            cmdLine.Append("      --Alla perioder som ligger på behandlaren.  \n");
            // The inner joins keep a Period only when its Booking_ID has both a BookingObject and
            // a BaseBookingObject row, with Status and Busy equal to 1.
            cmdLine.Append("      INSERT INTO #BookingPeriod \n");
            cmdLine.Append("                  (PeriodStart, \n");
            cmdLine.Append("                   PeriodEnd, \n");
            cmdLine.Append("                   Employee_ID) \n");
            cmdLine.Append("      (SELECT dbo.Period.PeriodStart, \n");
            cmdLine.Append("              dbo.Period.PeriodEnd, \n");
            cmdLine.Append("              dbo.Period.Employee_ID \n");
            cmdLine.Append("       FROM   dbo.Period \n");
            cmdLine.Append("              INNER JOIN dbo.BookingObject \n");
            cmdLine.Append("                ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID \n");
            cmdLine.Append("              INNER JOIN dbo.BaseBookingObject \n");
            cmdLine.Append("                ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID \n");
            cmdLine.Append("       WHERE  period.Employee_ID IN (SELECT IntValue \n");
            cmdLine.Append("                                     FROM   Getarraylist(@EmployeeIDs)) \n");
            cmdLine.Append("              AND BookingObject.Status = 1 \n");
            cmdLine.Append("              AND BaseBookingObject.Busy = 1 \n");
            // Only the start is tested against the window, so a period starting before @StartDate
            // is left out even if it runs into the window.
            cmdLine.Append("              AND period.PeriodStart BETWEEN @StartDate AND @EndDate) \n");
            cmdLine.Append("      --Alla bokningar som ligger på behandlarens resurser \n");
            // These bookings belong to resources, not employees. A resource linked to several
            // listed employees contributes its bookings once for all of them.
            cmdLine.Append("      INSERT INTO #SearchBookings \n");
            cmdLine.Append("                  (PeriodStart, \n");
            cmdLine.Append("                   PeriodEnd, \n");
            cmdLine.Append("                   Resource_ID) \n");
            cmdLine.Append("      (SELECT Booking.Start       AS PeriodStart, \n");
            cmdLine.Append("              Booking.[End]       AS PeriodEnd, \n");
            cmdLine.Append("              Booking.Resource_ID AS Resource_ID \n");
            cmdLine.Append("       FROM   Booking \n");
            cmdLine.Append("       WHERE  ( Booking.Resource_ID IN (SELECT Resource_ID \n");
            cmdLine.Append("                                        FROM   lnkEmployeeResource \n");
            cmdLine.Append("                                        WHERE  Employee_ID IN (SELECT IntValue \n");
            cmdLine.Append("                                                               FROM   Getarraylist(@EmployeeIDs))) ) \n");
            cmdLine.Append("              AND Booking.Status = 1 \n");
            cmdLine.Append("              AND Booking.Busy = 1 \n");
            cmdLine.Append("              AND Booking.Start BETWEEN @StartDate AND @EndDate) \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      --Leta upp alla luckor på resurserna  \n");
            // Each booking whose end is not covered by another booking opens a gap that closes at
            // the next later booking start. Example on one resource: 09-10, 10-11 and 13-14 give
            // gaps 11-13 and 14-NULL. The first union branch adds window start to 09, and the
            // UPDATE below turns NULL into @EndDate.
            cmdLine.Append("      INSERT INTO #FreeResourceTime \n");
            cmdLine.Append("                  (Resource_ID, \n");
            cmdLine.Append("                   StartDate, \n");
            cmdLine.Append("                   EndDate) \n");
            cmdLine.Append("      (SELECT theStart.Resource_ID, \n");
            cmdLine.Append("              theStart.PeriodEnd                                   AS StartDate, \n");
            cmdLine.Append("              (SELECT Min(theEnd.PeriodStart) \n");
            cmdLine.Append("               FROM   #SearchBookings theEnd \n");
            cmdLine.Append("               WHERE  theEnd.Resource_ID = theStart.Resource_ID \n");
            cmdLine.Append("                      AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate \n");
            cmdLine.Append("       FROM   #SearchBookings theStart \n");
            // A booking that starts at or before this one's end and ends after it covers that end.
            // In the example, 09-10 is excluded because 10-11 starts exactly at 10.
            cmdLine.Append("       WHERE  NOT EXISTS (SELECT * \n");
            cmdLine.Append("                          FROM   #SearchBookings After \n");
            cmdLine.Append("                          WHERE  theStart.Resource_ID = After.Resource_ID \n");
            cmdLine.Append("                                 AND After.PeriodStart <= theStart.PeriodEnd \n");
            cmdLine.Append("                                 AND After.PeriodEnd > theStart.PeriodEnd) \n");
            // The leading gap runs from @StartDate to the first booking start, per resource. UNION
            // also removes duplicate gap rows.
            cmdLine.Append("       UNION \n");
            cmdLine.Append("       SELECT Resource_ID, \n");
            cmdLine.Append("              @StartDate, \n");
            cmdLine.Append("              Min(PeriodStart) \n");
            cmdLine.Append("       FROM   #SearchBookings \n");
            cmdLine.Append("       GROUP  BY Resource_ID) \n");
            cmdLine.Append(" \n");
            // A NULL end means no booking follows on that resource, so the gap runs to the end of
            // the window.
            cmdLine.Append("      UPDATE #FreeResourceTime \n");
            cmdLine.Append("      SET    EndDate = @EndDate \n");
            cmdLine.Append("      WHERE  EndDate IS NULL \n");
            cmdLine.Append(" \n");
            // Resources linked to the employees but without any booking in the window get a single
            // gap covering the whole window. This keeps them available for the join at the end.
            cmdLine.Append("      INSERT INTO #FreeResourceTime \n");
            cmdLine.Append("                  (Resource_ID, \n");
            cmdLine.Append("                   StartDate, \n");
            cmdLine.Append("                   EndDate) \n");
            cmdLine.Append("      SELECT Resource_ID, \n");
            cmdLine.Append("             @StartDate, \n");
            cmdLine.Append("             @EndDate \n");
            cmdLine.Append("      FROM   lnkEmployeeResource \n");
            cmdLine.Append("      WHERE  Employee_ID IN (SELECT IntValue \n");
            cmdLine.Append("                             FROM   Getarraylist(@EmployeeIDs)) \n");
            cmdLine.Append("             AND NOT Resource_ID IN (SELECT Resource_ID \n");
            cmdLine.Append("                                     FROM   #FreeResourceTime) \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      --Leta upp alla luckor på behandlaren(personlig resurs) \n");
            // Uses the same gap method as the resource block above, applied per employee to
            // #BookingPeriod.
            cmdLine.Append("      INSERT INTO #FreeEmployeeTime \n");
            cmdLine.Append("                  (Employee_ID, \n");
            cmdLine.Append("                   StartDate, \n");
            cmdLine.Append("                   EndDate) \n");
            cmdLine.Append("      (SELECT DISTINCT theStart.Employee_ID, \n");
            cmdLine.Append("                       theStart.PeriodEnd                                   AS StartDate, \n");
            cmdLine.Append("                       (SELECT Min(theEnd.PeriodStart) \n");
            cmdLine.Append("                        FROM   #BookingPeriod theEnd \n");
            cmdLine.Append("                        WHERE  theEnd.Employee_ID = theStart.Employee_ID \n");
            cmdLine.Append("                               AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate \n");
            cmdLine.Append("       FROM   #BookingPeriod theStart \n");
            cmdLine.Append("       WHERE  NOT EXISTS (SELECT * \n");
            cmdLine.Append("                          FROM   #BookingPeriod After \n");
            cmdLine.Append("                          WHERE  theStart.Employee_ID = After.Employee_ID \n");
            cmdLine.Append("                                 AND After.PeriodStart <= theStart.PeriodEnd \n");
            cmdLine.Append("                                 AND After.PeriodEnd > theStart.PeriodEnd) \n");
            cmdLine.Append("       UNION \n");
            cmdLine.Append("       SELECT Employee_ID, \n");
            cmdLine.Append("              @StartDate, \n");
            cmdLine.Append("              Min(PeriodStart) \n");
            cmdLine.Append("       FROM   #BookingPeriod \n");
            cmdLine.Append("       GROUP  BY Employee_ID) \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      UPDATE #FreeEmployeeTime \n");
            cmdLine.Append("      SET    EndDate = @EndDate \n");
            cmdLine.Append("      WHERE  EndDate IS NULL \n");
            cmdLine.Append(" \n");
            // Employees with no busy period get one whole-window gap. IDs in @EmployeeIDs with no
            // matching Employee.ActorID get no row and so never produce slots.
            cmdLine.Append("      INSERT INTO #FreeEmployeeTime \n");
            cmdLine.Append("                  (Employee_ID, \n");
            cmdLine.Append("                   StartDate, \n");
            cmdLine.Append("                   EndDate) \n");
            cmdLine.Append("      SELECT ActorID, \n");
            cmdLine.Append("             @StartDate, \n");
            cmdLine.Append("             @EndDate \n");
            cmdLine.Append("      FROM   Employee \n");
            cmdLine.Append("      WHERE  ActorID IN (SELECT IntValue \n");
            cmdLine.Append("                         FROM   Getarraylist(@EmployeeIDs)) \n");
            cmdLine.Append("             AND NOT ActorID IN (SELECT Employee_ID \n");
            cmdLine.Append("                                 FROM   #FreeEmployeeTime) \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      --Slå samman alla arbetstider (business här också???) \n");
            // Joins chains of work periods where one ends exactly where the next begins. Example:
            // 08-12 and 12-16 on the same employee, business and resource become one row 08-16,
            // and 12-16 gets no row of its own.
            cmdLine.Append("      INSERT INTO #WorkPeriods \n");
            cmdLine.Append("                  (Employee_ID, \n");
            cmdLine.Append("                   Business_ID, \n");
            cmdLine.Append("                   Resource_ID, \n");
            cmdLine.Append("                   PeriodStart, \n");
            cmdLine.Append("                   PeriodEnd) \n");
            cmdLine.Append("      SELECT WPStart.Employee_ID, \n");
            cmdLine.Append("             WPStart.Business_ID, \n");
            cmdLine.Append("             WPStart.Resource_ID, \n");
            cmdLine.Append("             WPStart.PeriodStart, \n");
            // The end is the earliest PeriodEnd, after this start, of a period that has no direct
            // successor, which is the last link of this chain. If none qualifies, PeriodEnd stays
            // NULL and the row then fails every BETWEEN test below.
            cmdLine.Append("             (SELECT Min(PeriodEnd) \n");
            cmdLine.Append("              FROM   WorkPeriod WPEnd \n");
            cmdLine.Append("              WHERE  WPEnd.Employee_ID = WPStart.Employee_ID \n");
            cmdLine.Append("                     AND WPEnd.Resource_ID = WPStart.Resource_ID \n");
            cmdLine.Append("                     AND WPEnd.PeriodEnd > WPStart.PeriodStart \n");
            cmdLine.Append("                     AND WPEnd.PeriodStart BETWEEN @StartDate AND @EndDate \n");
            // Isnull maps a NULL Business_ID to 0 so periods without a business still match each
            // other; a plain equality would never match two NULLs.
            cmdLine.Append("                     AND Isnull(WPEnd.Business_ID, 0) = Isnull(WPStart.Business_ID, 0) \n");
            cmdLine.Append("                     AND WPEnd.[Status] = 1  \n");
            // A period that another status-1 period in the window starts at the end of is not a
            // chain end.
            cmdLine.Append("                     AND NOT EXISTS (SELECT 1 \n");
            cmdLine.Append("                                     FROM   WorkPeriod After \n");
            cmdLine.Append("                                     WHERE  After.Employee_ID = WPEnd.Employee_ID \n");
            cmdLine.Append("                                            AND Isnull(After.Business_ID, 0) = Isnull(WPEnd.Business_ID, 0) \n");
            cmdLine.Append("                                            AND After.Resource_ID = WPEnd.Resource_ID \n");
            cmdLine.Append("                                            AND Status = 1 \n");
            cmdLine.Append("                                            AND After.PeriodStart BETWEEN @StartDate AND @EndDate \n");
            cmdLine.Append("                                            AND After.PeriodStart = WPEnd.PeriodEnd)) AS PeriodEnd \n");
            cmdLine.Append("      FROM   WorkPeriod WPStart \n");
            cmdLine.Append("      WHERE  WPStart.Employee_ID IN (SELECT IntValue \n");
            cmdLine.Append("                                     FROM   Getarraylist(@EmployeeIDs)) \n");
            // The business and weekday filters are tested on the first period of a chain only;
            // later links are not checked against them.
            cmdLine.Append("             AND ( Business_ID IN (SELECT IntValue \n");
            cmdLine.Append("                                   FROM   Getarraylist(@BusinessIDs)) \n");
            cmdLine.Append("                    OR Business_ID IS NULL ) \n");
            // Adding @@DATEFIRST and taking the remainder makes the number independent of the
            // session's first-day setting: Saturday gives 0, Sunday 1, Monday 2, up to Friday 6.
            // With DATEFIRST 7 a Monday is 2+7=9, and 9%7=2. With DATEFIRST 1 it is 1+1=2.
            cmdLine.Append("             AND ( Datepart(weekday, PeriodStart) + @@DATEFIRST )%7 IN (SELECT IntValue \n");
            cmdLine.Append("                                                                        FROM   Getarraylist(@Weekdays)) \n");
            // A period that another status-1 period ends exactly at the start of is a later link,
            // not a chain start.
            cmdLine.Append("             AND NOT EXISTS (SELECT 1 \n");
            cmdLine.Append("                             FROM   WorkPeriod Previous \n");
            cmdLine.Append("                             WHERE  WPStart.Employee_ID = Previous.Employee_ID \n");
            cmdLine.Append("                                    AND Isnull(Previous.Business_ID, 0) = Isnull(WPStart.Business_ID, 0) \n");
            cmdLine.Append("                                    AND WPStart.Resource_ID = Previous.Resource_ID \n");
            cmdLine.Append("                                    AND Status = 1 \n");
            cmdLine.Append("                                    AND Previous.PeriodEnd = WPStart.PeriodStart) \n");
            cmdLine.Append("             AND PeriodStart BETWEEN @StartDate AND @EndDate \n");
            cmdLine.Append("             AND WPStart.[Status] = 1 \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      --Ta bort alla behandlarluckor som inte är inom arbetstid, blir flera rader om man har arbetstid på flera resurser \n");
            // Intersects each employee gap with each merged work period of the same employee. The
            // four union branches cover the four ways two intervals can overlap, and UNION merges
            // any rows that two branches both produce.
            cmdLine.Append("      INSERT INTO #FreeEmployeeTimeInWP \n");
            cmdLine.Append("                  (Employee_ID, \n");
            cmdLine.Append("                   Business_ID, \n");
            cmdLine.Append("                   Resource_ID, \n");
            cmdLine.Append("                   StartDate, \n");
            cmdLine.Append("                   EndDate) \n");
            cmdLine.Append("      ( \n");
            // A work period lying inside the gap is kept whole.
            cmdLine.Append("      --WP completely in FT \n");
            cmdLine.Append("      SELECT WP.Employee_ID, \n");
            cmdLine.Append("             WP.Business_ID, \n");
            cmdLine.Append("             WP.Resource_ID, \n");
            cmdLine.Append("             WP.PeriodStart, \n");
            cmdLine.Append("             WP.PeriodEnd \n");
            cmdLine.Append("      FROM   #FreeEmployeeTime FET, \n");
            cmdLine.Append("             #WorkPeriods WP \n");
            cmdLine.Append("      WHERE  FET.Employee_ID = WP.Employee_ID \n");
            cmdLine.Append("             AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate \n");
            cmdLine.Append("             AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate \n");
            // A gap lying inside the work period is kept whole.
            cmdLine.Append("      UNION \n");
            cmdLine.Append("      --FT completely in WP \n");
            cmdLine.Append("      SELECT WP.Employee_ID, \n");
            cmdLine.Append("             WP.Business_ID, \n");
            cmdLine.Append("             WP.Resource_ID, \n");
            cmdLine.Append("             FET.StartDate, \n");
            cmdLine.Append("             FET.EndDate \n");
            cmdLine.Append("      FROM   #FreeEmployeeTime FET, \n");
            cmdLine.Append("             #WorkPeriods WP \n");
            cmdLine.Append("      WHERE  FET.Employee_ID = WP.Employee_ID \n");
            cmdLine.Append("             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cmdLine.Append("             AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cmdLine.Append("      UNION \n");
            // The gap starts inside the work period and runs past its end, so it is cut at the
            // work-period end. Example: gap 11-13 and work 08-12 give 11-12. The inequality drops
            // the zero-length result when the gap starts exactly at the work-period end.
            cmdLine.Append("      --FT end of WP \n");
            cmdLine.Append("      SELECT WP.Employee_ID, \n");
            cmdLine.Append("             WP.Business_ID, \n");
            cmdLine.Append("             WP.Resource_ID, \n");
            cmdLine.Append("             FET.StartDate, \n");
            cmdLine.Append("             WP.PeriodEnd AS EndDate \n");
            cmdLine.Append("      FROM   #FreeEmployeeTime FET, \n");
            cmdLine.Append("             #WorkPeriods WP \n");
            cmdLine.Append("      WHERE  FET.Employee_ID = WP.Employee_ID \n");
            cmdLine.Append("             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cmdLine.Append("             AND FET.EndDate > WP.PeriodEnd \n");
            cmdLine.Append("             AND FET.StartDate <> WP.PeriodEnd \n");
            cmdLine.Append("       UNION \n");
            // The mirror case cuts the gap at the work-period start. The inequality drops a
            // zero-length piece when the gap ends exactly where work begins.
            cmdLine.Append("       --FT begining of WP \n");
            cmdLine.Append("       SELECT WP.Employee_ID, \n");
            cmdLine.Append("              WP.Business_ID, \n");
            cmdLine.Append("              WP.Resource_ID, \n");
            cmdLine.Append("              WP.PeriodStart AS StartDate, \n");
            cmdLine.Append("              FET.EndDate \n");
            cmdLine.Append("       FROM   #FreeEmployeeTime FET, \n");
            cmdLine.Append("              #WorkPeriods WP \n");
            cmdLine.Append("       WHERE  FET.Employee_ID = WP.Employee_ID \n");
            cmdLine.Append("              AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n");
            cmdLine.Append("              AND FET.StartDate < WP.PeriodStart \n");
            cmdLine.Append("              AND FET.EndDate <> WP.PeriodStart) \n");
            cmdLine.Append(" \n");
            cmdLine.Append("      --Ta bort behandlarluckor från resurser som inte är lediga \n");
            // Intersects the employee's working gaps with the free gaps of the same resource,
            // using the same four overlap cases. A slot survives only where the employee and the
            // resource are both free.
            cmdLine.Append("      INSERT INTO #AllFreeTimes \n");
            cmdLine.Append("                  (EmployeeID, \n");
            cmdLine.Append("                   BusinessID, \n");
            cmdLine.Append("                   ResourceID, \n");
            cmdLine.Append("                   PeriodStart, \n");
            cmdLine.Append("                   PeriodEnd) \n");
            cmdLine.Append("      (SELECT FET.Employee_ID, \n");
            cmdLine.Append("              FET.Business_ID, \n");
            cmdLine.Append("              FET.Resource_ID, \n");
            cmdLine.Append("              FET.StartDate, \n");
            cmdLine.Append("              FET.EndDate \n");
            cmdLine.Append("       FROM   #FreeEmployeeTimeInWP FET, \n");
            cmdLine.Append("              #FreeResourceTime FRT \n");
            cmdLine.Append("       WHERE  FET.Resource_ID = FRT.Resource_ID \n");
            cmdLine.Append("              AND FET.StartDate BETWEEN FRT.StartDate AND FRT.EndDate \n");
            cmdLine.Append("              AND FET.EndDate BETWEEN FRT.StartDate AND FRT.EndDate \n");
            // The employee gap runs past the end of the resource gap, so it is cut at the resource
            // gap end.
            cmdLine.Append("       UNION \n");
            cmdLine.Append("       SELECT FET.Employee_ID, \n");
            cmdLine.Append("              FET.Business_ID, \n");
            cmdLine.Append("              FET.Resource_ID, \n");
            cmdLine.Append("              FET.StartDate, \n");
            cmdLine.Append("              FRT.EndDate \n");
            cmdLine.Append("       FROM   #FreeEmployeeTimeInWP FET, \n");
            cmdLine.Append("              #FreeResourceTime FRT \n");
            cmdLine.Append("       WHERE  FET.Resource_ID = FRT.Resource_ID \n");
            cmdLine.Append("              AND FET.StartDate BETWEEN FRT.StartDate AND FRT.EndDate \n");
            cmdLine.Append("              AND FET.EndDate > FRT.EndDate \n");
            cmdLine.Append("              AND FET.StartDate <> FRT.EndDate \n");
            // The employee gap starts before the resource gap, so it is cut at the resource gap
            // start.
            cmdLine.Append("       UNION \n");
            cmdLine.Append("       SELECT FET.Employee_ID, \n");
            cmdLine.Append("              FET.Business_ID, \n");
            cmdLine.Append("              FET.Resource_ID, \n");
            cmdLine.Append("              FRT.StartDate, \n");
            cmdLine.Append("              FET.EndDate \n");
            cmdLine.Append("       FROM   #FreeEmployeeTimeInWP FET, \n");
            cmdLine.Append("              #FreeResourceTime FRT \n");
            cmdLine.Append("       WHERE  FET.Resource_ID = FRT.Resource_ID \n");
            cmdLine.Append("              AND FET.EndDate BETWEEN FRT.StartDate AND FRT.EndDate \n");
            cmdLine.Append("              AND FET.StartDate < FRT.StartDate \n");
            cmdLine.Append("              AND FET.EndDate <> FRT.StartDate \n");
            // A resource gap inside the employee gap is kept whole; zero-length resource gaps are
            // skipped.
            cmdLine.Append("       UNION \n");
            cmdLine.Append("       SELECT FET.Employee_ID, \n");
            cmdLine.Append("              FET.Business_ID, \n");
            cmdLine.Append("              FET.Resource_ID, \n");
            cmdLine.Append("              FRT.StartDate, \n");
            cmdLine.Append("              FRT.EndDate \n");
            cmdLine.Append("       FROM   #FreeEmployeeTimeInWP FET, \n");
            cmdLine.Append("              #FreeResourceTime FRT \n");
            cmdLine.Append("       WHERE  FET.Resource_ID = FRT.Resource_ID \n");
            cmdLine.Append("              AND FRT.StartDate BETWEEN FET.StartDate AND FET.EndDate \n");
            cmdLine.Append("              AND FRT.EndDate BETWEEN FET.StartDate AND FET.EndDate \n");
            cmdLine.Append("              AND FRT.StartDate <> FRT.EndDate) \n");
            cmdLine.Append(" \n");
            // The first result set keeps slots that start before @Before and end after @After,
            // compared by time of day only. If either parameter is NULL, the comparison is unknown
            // and no row is returned.
            cmdLine.Append("      SELECT * \n");
            cmdLine.Append("      FROM   #AllFreeTimes \n");
            cmdLine.Append("      WHERE  Cast(PeriodStart AS TIME) < @Before \n");
            cmdLine.Append("             AND Cast(PeriodEnd AS TIME) > @After \n");
            cmdLine.Append("      ORDER  BY PeriodStart \n");
            cmdLine.Append(" \n");
            // The second result set lists preblocks on every resource that appears in any slot,
            // before the time-of-day filter above is applied.
            cmdLine.Append("      SELECT Employee_ID, \n");
            cmdLine.Append("             Business_ID, \n");
            cmdLine.Append("             Resource_ID, \n");
            cmdLine.Append("             Start, \n");
            cmdLine.Append("             [End], \n");
            cmdLine.Append("             Duration, \n");
            cmdLine.Append("             ValidFor, \n");
            cmdLine.Append("             PreblockType, \n");
            cmdLine.Append("             Expires, \n");
            cmdLine.Append("             IsBlocking, \n");
            cmdLine.Append("             PatientHealthGroup, \n");
            cmdLine.Append("             PatientHealthGroupNone, \n");
            cmdLine.Append("             ExpireDate, \n");
            cmdLine.Append("             Colour, \n");
            // FOR XML PATH('') concatenates one ";guid,AllowItem" piece per linked category, and
            // Stuff removes the leading semicolon. Two categories G1,A and G2,B give "G1,A;G2,B".
            // With no categories, the column is NULL.
            cmdLine.Append("             Stuff((SELECT Cast(';' AS VARCHAR(MAX)) + Cast(BookingCategory_GUID AS VARCHAR(MAX)) + Cast(',' AS VARCHAR(MAX)) + Cast(AllowItem AS VARCHAR(MAX)) \n");
            cmdLine.Append("                    FROM   lnkPreblockBookingCategory \n");
            cmdLine.Append("                    WHERE  Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID \n");
            cmdLine.Append("                    FOR XML PATH('')), 1, 1, '') AS GUIDS \n");
            cmdLine.Append("      FROM   Preblock \n");
            // A preblock is included when its start or its end falls inside the window, and only
            // if Deleted_ID is NULL.
            cmdLine.Append("      WHERE  ( Start BETWEEN @StartDate AND @EndDate \n");
            cmdLine.Append("              OR [End] BETWEEN @StartDate AND @EndDate ) \n");
            cmdLine.Append("                 AND Resource_ID IN (SELECT DISTINCT Resource_ID \n");
            cmdLine.Append("                                     FROM   #AllFreeTimes) \n");
            cmdLine.Append("                 AND Deleted_ID IS NULL \n");
            // The procedure body runs to the end of the batch, not to this END. The DROP TABLE
            // statements that follow are therefore part of the procedure and run after both result
            // sets.
            cmdLine.Append("  END");
            cmdLine.Append(" \n");
            // Each drop is followed by its own newline fragment so that consecutive statements
            // stay separated.
            cmdLine.Append("DROP TABLE #BookingPeriod");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #SearchBookings");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #FreeResourceTime");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #FreeEmployeeTime");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #WorkPeriods");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #FreeEmployeeTimeInWP");
            cmdLine.Append(" \n");
            cmdLine.Append("DROP TABLE #AllFreeTimes");

            // The whole script, from CREATE PROCEDURE to the last drop, becomes one command
            // string; whoever runs it must send it as its own batch.
            sp.CommandLine = cmdLine.ToString();
            return sp;
        }
    }
}
