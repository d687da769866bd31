/*
 * Builds the text of a T-SQL CREATE PROCEDURE statement and returns it inside an SP object, which
 * the OpusDB attribute ties to a procedure name, a number and two version-and-build pairs. The
 * generated procedure takes a date range and several list parameters held as VARCHAR(MAX) text,
 * which it splits with Getarraylist. It then fills a chain of table variables in order: busy
 * intervals per employee and per resource, the gaps between them, those gaps cut down to work
 * periods, then to preblocks, and finally matched to booking models. Each table variable reads
 * only from tables declared earlier in the string, so the order of the statements is fixed. The C#
 * method only joins strings together and does not run the SQL.
 */
using System;

namespace OPUS.DataAccess
{
    using OPUS.Main;

    /// <summary>
    /// Contains methods that define stored procedures using the OpusCreate attribute.
    /// </summary>
    internal partial class OpusSP
    {
        /// <summary>
        /// Stored procdure used by the internet timebook to retrieve free timeslots
        /// </summary>
        [OpusDB("SearchFreeWorkPeriodsBELSAVEL", 6501, OpusAppVer.Opus71, 2127, OpusBuild.General, OpusAppVer.Opus71, 2148)]
        public SP SearchFreeWorkPeriodsBELSAVEL2148()
        {
            // The arguments repeat the attribute's procedure name, its description and both
            // version-and-build pairs (2127 and 2148), so a change to one of them belongs in both
            // places.
            SP sp = new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2127, "Stored procdure used by the internet timebook to retrieve free timeslots", OpusAppVer.Opus71, 2148);
            // The first fragment uses = and every later one uses +=, so CommandLine is replaced,
            // not added to. Each fragment ends in a space and \n, so keywords from neighbouring
            // appends never run together.
            sp.CommandLine = "CREATE PROCEDURE[dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate        DATETIME, \n";
            sp.CommandLine += "                                                  @EndDate          DATETIME, \n";
            sp.CommandLine += "                                                  @Weekdays         VARCHAR(MAX), \n";
            sp.CommandLine += "                                                  @EmployeeIDs      VARCHAR(MAX), \n";
            sp.CommandLine += "                                                  @BusinessIDs      VARCHAR(MAX), \n";
            // This is the only parameter with a default. When it is left NULL, the include step
            // near the end applies no booking-model filter.
            sp.CommandLine += "                                                  @BookingModelIDSs VARCHAR(MAX) = NULL) \n";
            sp.CommandLine += "AS \n";
            sp.CommandLine += "  BEGIN \n";
            // Stops the many INSERT, UPDATE and DELETE statements below from sending row-count
            // messages ahead of the final SELECT.
            sp.CommandLine += "      SET NOCOUNT ON \n";
            sp.CommandLine += " \n";
            // A reversed range, such as @StartDate 10:00 with @EndDate 09:00, raises a severity 11
            // error, which is sent to the caller as an error.
            sp.CommandLine += "      IF @StartDate > @EndDate \n";
            sp.CommandLine += "        BEGIN \n";
            sp.CommandLine += "            RAISERROR ('@StartDate must be less than or equal to @EndDate',11,1) \n";
            sp.CommandLine += "        END \n";
            sp.CommandLine += " \n";
            // Holds the busy intervals of each requested employee. SMALLDATETIME keeps minute
            // precision, so the DATETIME values stored here are rounded to the minute.
            sp.CommandLine += "      DECLARE @BookingPeriod TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           PeriodStart SMALLDATETIME, \n";
            sp.CommandLine += "           PeriodEnd   SMALLDATETIME, \n";
            sp.CommandLine += "           Employee_ID INT \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Alla perioder som ligger på behandlaren.    \n";
            sp.CommandLine += "      INSERT INTO @BookingPeriod \n";
            sp.CommandLine += "                  (PeriodStart, \n";
            sp.CommandLine += "                   PeriodEnd, \n";
            sp.CommandLine += "                   Employee_ID) \n";
            // Only periods on active (STATUS = 1), busy bookings block the employee. The range
            // test keeps every period that overlaps the range, including one that starts before
            // @StartDate and runs into the range.
            sp.CommandLine += "      (SELECT dbo.Period.PeriodStart, \n";
            sp.CommandLine += "              dbo.Period.PeriodEnd, \n";
            sp.CommandLine += "              dbo.Period.Employee_ID \n";
            sp.CommandLine += "       FROM   dbo.Period \n";
            // Both inner joins key on Period.Booking_ID. A period whose booking is missing from
            // either BookingObject or BaseBookingObject is dropped, and a period matching several
            // rows is listed once per match.
            sp.CommandLine += "              INNER JOIN dbo.BookingObject \n";
            sp.CommandLine += "                      ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID \n";
            sp.CommandLine += "              INNER JOIN dbo.BaseBookingObject \n";
            sp.CommandLine += "                      ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID \n";
            sp.CommandLine += "       WHERE  period.Employee_ID IN (SELECT IntValue \n";
            sp.CommandLine += "                                     FROM   Getarraylist(@EmployeeIDs)) \n";
            sp.CommandLine += "              AND BookingObject.STATUS = 1 \n";
            sp.CommandLine += "              AND BaseBookingObject.Busy = 1 \n";
            sp.CommandLine += "              AND period.PeriodStart <= @EndDate \n";
            sp.CommandLine += "              AND period.PeriodEnd > @StartDate) \n";
            sp.CommandLine += " \n";
            // Same shape as @BookingPeriod, but keyed by resource, so the gaps on rooms or
            // equipment can be worked out apart from the gaps on the employee.
            sp.CommandLine += "      DECLARE @SearchBookings TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           PeriodStart SMALLDATETIME, \n";
            sp.CommandLine += "           PeriodEnd   SMALLDATETIME, \n";
            sp.CommandLine += "           Resource_ID INT \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Alla bokningar som ligger på behandlarens resurser   \n";
            sp.CommandLine += "      INSERT INTO @SearchBookings \n";
            sp.CommandLine += "                  (PeriodStart, \n";
            sp.CommandLine += "                   PeriodEnd, \n";
            sp.CommandLine += "                   Resource_ID) \n";
            // These are the busy, active bookings on any resource linked to the requested
            // employees. Only the booking start is tested against the range.
            sp.CommandLine += "      (SELECT Booking.Start       AS PeriodStart, \n";
            sp.CommandLine += "              Booking.[End]       AS PeriodEnd, \n";
            sp.CommandLine += "              Booking.Resource_ID AS Resource_ID \n";
            sp.CommandLine += "       FROM   Booking \n";
            // The resources taken are those linked to any requested employee through
            // lnkEmployeeResource, so a resource shared by two requested employees is read once
            // here.
            sp.CommandLine += "       WHERE  ( Booking.Resource_ID IN (SELECT Resource_ID \n";
            sp.CommandLine += "                                        FROM   lnkEmployeeResource \n";
            sp.CommandLine += "                                        WHERE  Employee_ID IN (SELECT IntValue \n";
            sp.CommandLine += "                                                               FROM   Getarraylist(@EmployeeIDs))) ) \n";
            sp.CommandLine += "              AND Booking.STATUS = 1 \n";
            sp.CommandLine += "              AND Booking.Busy = 1 \n";
            sp.CommandLine += "              AND Booking.Start BETWEEN @StartDate AND @EndDate) \n";
            sp.CommandLine += " \n";
            // Holds the free gaps on each resource. An EndDate of NULL marks a gap with no later
            // booking, which the UPDATE below closes.
            sp.CommandLine += "      DECLARE @FreeResourceTime TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           Resource_ID INT, \n";
            sp.CommandLine += "           StartDate   SMALLDATETIME, \n";
            sp.CommandLine += "           EndDate     SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Leta upp alla luckor på resurserna    \n";
            sp.CommandLine += "      INSERT INTO @FreeResourceTime \n";
            sp.CommandLine += "                  (Resource_ID, \n";
            sp.CommandLine += "                   StartDate, \n";
            sp.CommandLine += "                   EndDate) \n";
            // Each booking whose end is not covered by another booking starts a gap, and that gap
            // runs to the earliest later booking start on the same resource. For example, bookings
            // 09:00-10:00 and 11:00-12:00 give a gap of 10:00-11:00, plus 12:00 to NULL for the
            // last one.
            sp.CommandLine += "      (SELECT theStart.Resource_ID, \n";
            sp.CommandLine += "              theStart.PeriodEnd                                   AS StartDate, \n";
            sp.CommandLine += "              (SELECT Min(theEnd.PeriodStart) \n";
            sp.CommandLine += "               FROM   @SearchBookings theEnd \n";
            sp.CommandLine += "               WHERE  theEnd.Resource_ID = theStart.Resource_ID \n";
            // The test is strictly greater, because a booking starting exactly at this end counts
            // as a cover and has already removed the row through NOT EXISTS.
            sp.CommandLine += "                      AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate \n";
            sp.CommandLine += "       FROM   @SearchBookings theStart \n";
            // A booking end counts as covered when another booking on the same resource starts at
            // or before it and ends after it. For example, with 09:00-10:00 and 10:00-11:00, the
            // end at 10:00 is covered, so no zero-length gap is made there.
            sp.CommandLine += "       WHERE  NOT EXISTS (SELECT * \n";
            sp.CommandLine += "                          FROM   @SearchBookings After \n";
            sp.CommandLine += "                          WHERE  theStart.Resource_ID = After.Resource_ID \n";
            sp.CommandLine += "                                 AND After.PeriodStart <= theStart.PeriodEnd \n";
            sp.CommandLine += "                                 AND After.PeriodEnd > theStart.PeriodEnd) \n";
            // UNION removes repeated rows. For example, two bookings ending at the same minute
            // with nothing covering them give a single gap row, not two.
            sp.CommandLine += "       UNION \n";
            sp.CommandLine += "       SELECT Resource_ID, \n";
            sp.CommandLine += "              @StartDate, \n";
            sp.CommandLine += "              Min(PeriodStart) \n";
            sp.CommandLine += "       FROM   @SearchBookings \n";
            sp.CommandLine += "       GROUP  BY Resource_ID \n";
            sp.CommandLine += "       HAVING @StartDate > Min(PeriodStart)) \n";
            sp.CommandLine += " \n";
            // Trailing gaps have no later booking start, so their NULL end is set to the end of
            // the range. For example, a last booking ending 16:00 with @EndDate 18:00 gives a gap
            // of 16:00-18:00.
            sp.CommandLine += "      UPDATE @FreeResourceTime \n";
            sp.CommandLine += "      SET    EndDate = @EndDate \n";
            sp.CommandLine += "      WHERE  EndDate IS NULL \n";
            sp.CommandLine += " \n";
            // Every resource linked to a requested employee also gets a row spanning the whole
            // range, whether or not it has bookings. The work-period step below checks only that a
            // Resource_ID is present in this table, so these rows let resources without bookings
            // through.
            sp.CommandLine += "      INSERT INTO @FreeResourceTime \n";
            sp.CommandLine += "                  (Resource_ID, \n";
            sp.CommandLine += "                   StartDate, \n";
            sp.CommandLine += "                   EndDate) \n";
            sp.CommandLine += "      SELECT Resource_ID, \n";
            sp.CommandLine += "             @StartDate, \n";
            sp.CommandLine += "             @EndDate \n";
            sp.CommandLine += "      FROM   lnkEmployeeResource \n";
            sp.CommandLine += "      WHERE  Employee_ID IN (SELECT IntValue \n";
            sp.CommandLine += "                             FROM   Getarraylist(@EmployeeIDs)) \n";
            sp.CommandLine += " \n";
            // Holds the free gaps of each employee, built from @BookingPeriod in the same way as
            // the resource gaps above.
            sp.CommandLine += "      DECLARE @FreeEmployeeTime TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           Employee_ID INT, \n";
            sp.CommandLine += "           StartDate   SMALLDATETIME, \n";
            sp.CommandLine += "           EndDate     SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Leta upp alla luckor på behandlaren(personlig resurs)   \n";
            sp.CommandLine += "      INSERT INTO @FreeEmployeeTime \n";
            sp.CommandLine += "                  (Employee_ID, \n";
            sp.CommandLine += "                   StartDate, \n";
            sp.CommandLine += "                   EndDate) \n";
            // Works like the resource gap query. DISTINCT, together with the UNION below,
            // collapses repeated gap rows, such as those left by a period that the first step's
            // joins listed more than once.
            sp.CommandLine += "      (SELECT DISTINCT theStart.Employee_ID, \n";
            sp.CommandLine += "                       theStart.PeriodEnd                                   AS StartDate, \n";
            sp.CommandLine += "                       (SELECT Min(theEnd.PeriodStart) \n";
            sp.CommandLine += "                        FROM   @BookingPeriod theEnd \n";
            sp.CommandLine += "                        WHERE  theEnd.Employee_ID = theStart.Employee_ID \n";
            sp.CommandLine += "                               AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate \n";
            sp.CommandLine += "       FROM   @BookingPeriod theStart \n";
            sp.CommandLine += "       WHERE  NOT EXISTS (SELECT * \n";
            sp.CommandLine += "                          FROM   @BookingPeriod After \n";
            sp.CommandLine += "                          WHERE  theStart.Employee_ID = After.Employee_ID \n";
            sp.CommandLine += "                                 AND After.PeriodStart <= theStart.PeriodEnd \n";
            sp.CommandLine += "                                 AND After.PeriodEnd > theStart.PeriodEnd) \n";
            // Unlike the resource version, this adds a leading gap for each employee whose first
            // busy period starts after @StartDate, from @StartDate up to that period.
            sp.CommandLine += "       UNION \n";
            // For example, with @StartDate 08:00 and a first busy period at 09:00, this adds
            // 08:00-09:00. A period that began before @StartDate gives no leading row, because the
            // HAVING test fails.
            sp.CommandLine += "       SELECT Employee_ID, \n";
            sp.CommandLine += "              @StartDate, \n";
            sp.CommandLine += "              Min(PeriodStart) \n";
            sp.CommandLine += "       FROM   @BookingPeriod \n";
            sp.CommandLine += "       GROUP  BY Employee_ID \n";
            sp.CommandLine += "       HAVING @StartDate < Min(PeriodStart)) \n";
            sp.CommandLine += " \n";
            // Closes each employee's trailing gap at @EndDate, as was done for the resources.
            sp.CommandLine += "      UPDATE @FreeEmployeeTime \n";
            sp.CommandLine += "      SET    EndDate = @EndDate \n";
            sp.CommandLine += "      WHERE  EndDate IS NULL \n";
            sp.CommandLine += " \n";
            // Employees with no busy period in the range have no gap row yet, so each gets one row
            // spanning the whole range. The NOT IN test keeps an employee who already has gap rows
            // from also getting a full-range row.
            sp.CommandLine += "      INSERT INTO @FreeEmployeeTime \n";
            sp.CommandLine += "                  (Employee_ID, \n";
            sp.CommandLine += "                   StartDate, \n";
            sp.CommandLine += "                   EndDate) \n";
            sp.CommandLine += "      SELECT ActorID, \n";
            sp.CommandLine += "             @StartDate, \n";
            sp.CommandLine += "             @EndDate \n";
            // Employees are matched here on Employee.ActorID, the same IDs that Period and
            // WorkPeriod store as Employee_ID.
            sp.CommandLine += "      FROM   Employee \n";
            sp.CommandLine += "      WHERE  ActorID IN (SELECT IntValue \n";
            sp.CommandLine += "                         FROM   Getarraylist(@EmployeeIDs)) \n";
            sp.CommandLine += "             AND NOT ActorID IN (SELECT Employee_ID \n";
            sp.CommandLine += "                                 FROM   @FreeEmployeeTime) \n";
            sp.CommandLine += " \n";
            // Holds the work periods of the requested employees in the requested businesses. They
            // are limited to resources present in @FreeResourceTime and to periods that meet the
            // search range.
            sp.CommandLine += "      DECLARE @WorkPeriods TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           Employee_ID INT, \n";
            sp.CommandLine += "           Business_ID INT, \n";
            sp.CommandLine += "           Resource_ID INT, \n";
            sp.CommandLine += "           PeriodStart SMALLDATETIME, \n";
            sp.CommandLine += "           PeriodEnd   SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Slå samman alla arbetstider (business här också???)   \n";
            sp.CommandLine += "      INSERT INTO @WorkPeriods \n";
            sp.CommandLine += "                  (Employee_ID, \n";
            sp.CommandLine += "                   Business_ID, \n";
            sp.CommandLine += "                   Resource_ID, \n";
            sp.CommandLine += "                   PeriodStart, \n";
            sp.CommandLine += "                   PeriodEnd) \n";
            // DISTINCT drops WorkPeriod rows that repeat the same employee, business, resource and
            // times, so each such period is joined only once in the steps below.
            sp.CommandLine += "      SELECT DISTINCT Employee_ID, \n";
            sp.CommandLine += "                      Business_ID, \n";
            sp.CommandLine += "                      Resource_ID, \n";
            sp.CommandLine += "                      PeriodStart, \n";
            sp.CommandLine += "                      PeriodEnd \n";
            sp.CommandLine += "      FROM   WorkPeriod \n";
            sp.CommandLine += "      WHERE  Employee_ID IN (SELECT * \n";
            sp.CommandLine += "                             FROM   Getarraylist(@EmployeeIDs)) \n";
            sp.CommandLine += "             AND Business_ID IN (SELECT * \n";
            sp.CommandLine += "                                 FROM   Getarraylist(@BusinessIDs)) \n";
            sp.CommandLine += "             AND Resource_ID IN (SELECT Resource_ID \n";
            sp.CommandLine += "                                 FROM   @FreeResourceTime) \n";
            // Together the four inclusive BETWEEN tests keep a work period that lies inside the
            // range, one that crosses either end, and one that covers the whole range. A period
            // that only meets an end, such as one ending exactly at @StartDate, is also kept.
            sp.CommandLine += "             AND ( ( PeriodStart BETWEEN @StartDate AND @EndDate ) \n";
            sp.CommandLine += "                    OR ( PeriodEnd BETWEEN @StartDate AND @EndDate ) \n";
            sp.CommandLine += "                    OR ( @StartDate BETWEEN PeriodStart AND PeriodEnd ) \n";
            sp.CommandLine += "                    OR ( @EndDate BETWEEN PeriodStart AND PeriodEnd ) ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      DECLARE @FreeEmployeeTimeInWP TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           Employee_ID INT, \n";
            sp.CommandLine += "           Business_ID INT, \n";
            sp.CommandLine += "           Resource_ID INT, \n";
            sp.CommandLine += "           StartDate   SMALLDATETIME, \n";
            sp.CommandLine += "           EndDate     SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Ta bort alla behandlarluckor som inte är inom arbetstid, blir flera rader om man har arbetstid på flera resurser   \n";
            sp.CommandLine += "      INSERT INTO @FreeEmployeeTimeInWP \n";
            sp.CommandLine += "                  (Employee_ID, \n";
            sp.CommandLine += "                   Business_ID, \n";
            sp.CommandLine += "                   Resource_ID, \n";
            sp.CommandLine += "                   StartDate, \n";
            sp.CommandLine += "                   EndDate) \n";
            sp.CommandLine += "      ( \n";
            sp.CommandLine += "      --WP completely in FT   \n";
            sp.CommandLine += "      SELECT WP.Employee_ID, \n";
            sp.CommandLine += "             WP.Business_ID, \n";
            sp.CommandLine += "             WP.Resource_ID, \n";
            sp.CommandLine += "             WP.PeriodStart, \n";
            sp.CommandLine += "             WP.PeriodEnd \n";
            sp.CommandLine += "      FROM   @FreeEmployeeTime FET, \n";
            sp.CommandLine += "             @WorkPeriods WP \n";
            sp.CommandLine += "      WHERE  FET.Employee_ID = WP.Employee_ID \n";
            sp.CommandLine += "             AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate \n";
            sp.CommandLine += "             AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate \n";
            sp.CommandLine += "      UNION \n";
            sp.CommandLine += "      --FT completely in WP   \n";
            sp.CommandLine += "      SELECT WP.Employee_ID, \n";
            sp.CommandLine += "             WP.Business_ID, \n";
            sp.CommandLine += "             WP.Resource_ID, \n";
            sp.CommandLine += "             FET.StartDate, \n";
            sp.CommandLine += "             FET.EndDate \n";
            sp.CommandLine += "      FROM   @FreeEmployeeTime FET, \n";
            sp.CommandLine += "             @WorkPeriods WP \n";
            sp.CommandLine += "      WHERE  FET.Employee_ID = WP.Employee_ID \n";
            sp.CommandLine += "             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n";
            sp.CommandLine += "             AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n";
            sp.CommandLine += "      UNION \n";
            sp.CommandLine += "      --FT end of WP   \n";
            sp.CommandLine += "      SELECT WP.Employee_ID, \n";
            sp.CommandLine += "             WP.Business_ID, \n";
            sp.CommandLine += "             WP.Resource_ID, \n";
            sp.CommandLine += "             FET.StartDate, \n";
            sp.CommandLine += "             WP.PeriodEnd AS EndDate \n";
            sp.CommandLine += "      FROM   @FreeEmployeeTime FET, \n";
            sp.CommandLine += "             @WorkPeriods WP \n";
            sp.CommandLine += "      WHERE  FET.Employee_ID = WP.Employee_ID \n";
            sp.CommandLine += "             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n";
            sp.CommandLine += "             AND FET.EndDate > WP.PeriodEnd \n";
            sp.CommandLine += "             AND FET.StartDate <> WP.PeriodEnd \n";
            sp.CommandLine += "       UNION \n";
            sp.CommandLine += "       --FT begining of WP   \n";
            sp.CommandLine += "       SELECT WP.Employee_ID, \n";
            sp.CommandLine += "              WP.Business_ID, \n";
            sp.CommandLine += "              WP.Resource_ID, \n";
            sp.CommandLine += "              WP.PeriodStart AS StartDate, \n";
            sp.CommandLine += "              FET.EndDate \n";
            sp.CommandLine += "       FROM   @FreeEmployeeTime FET, \n";
            sp.CommandLine += "              @WorkPeriods WP \n";
            sp.CommandLine += "       WHERE  FET.Employee_ID = WP.Employee_ID \n";
            sp.CommandLine += "              AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd \n";
            sp.CommandLine += "              AND FET.StartDate < WP.PeriodStart \n";
            sp.CommandLine += "              AND FET.EndDate <> WP.PeriodStart) \n";
            sp.CommandLine += " \n";
            // Holds each employee gap cut down to each work period it meets. The business and
            // resource of a row come from the work period, so a gap meeting work periods on two
            // resources gives two rows.
            sp.CommandLine += "      DECLARE @AllFreeTimes TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           EmployeeID  INT, \n";
            sp.CommandLine += "           BusinessID  INT, \n";
            sp.CommandLine += "           ResourceID  INT, \n";
            sp.CommandLine += "           PeriodStart SMALLDATETIME, \n";
            sp.CommandLine += "           PeriodEnd   SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      INSERT INTO @AllFreeTimes \n";
            sp.CommandLine += "      --Ta bort behandlarluckor från resurser som inte är lediga   \n";
            sp.CommandLine += "      SELECT WP.Employee_ID, \n";
            sp.CommandLine += "             WP.Business_ID, \n";
            sp.CommandLine += "             WP.Resource_ID, \n";
            // Taking the later start and the earlier end gives the overlap of the two intervals.
            // For example, a gap of 10:00-14:00 and a work period of 08:00-12:00 give 10:00-12:00.
            sp.CommandLine += "             CASE \n";
            sp.CommandLine += "               WHEN FET.StartDate >= WP.PeriodStart THEN FET.StartDate \n";
            sp.CommandLine += "               ELSE WP.PeriodStart \n";
            sp.CommandLine += "             END AS PeriodStart, \n";
            sp.CommandLine += "             CASE \n";
            sp.CommandLine += "               WHEN FET.EndDate <= WP.PeriodEnd THEN FET.EndDate \n";
            sp.CommandLine += "               ELSE WP.PeriodEnd \n";
            sp.CommandLine += "             END AS PeriodEnd \n";
            sp.CommandLine += "      FROM   @FreeEmployeeTime FET \n";
            // The WHERE clause tests WP columns, which are NULL for a gap with no work period.
            // Every test on those NULLs fails, so such a gap is dropped and only gaps meeting a
            // work period go on.
            sp.CommandLine += "             LEFT JOIN @WorkPeriods WP \n";
            sp.CommandLine += "                    ON FET.Employee_ID = WP.Employee_ID \n";
            // The inclusive tests also accept intervals that only touch. For example, a gap of
            // 12:00-15:00 and a work period of 08:00-12:00 give 12:00-12:00, which the DELETE
            // below removes.
            sp.CommandLine += "      WHERE  ( ( FET.StartDate BETWEEN WP.PeriodStart AND wp.PeriodEnd ) \n";
            sp.CommandLine += "                OR ( FET.EndDate BETWEEN WP.PeriodStart AND wp.PeriodEnd ) \n";
            sp.CommandLine += "                OR ( WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate ) \n";
            sp.CommandLine += "                OR ( WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate ) ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      --Remove free times with length 0  \n";
            sp.CommandLine += "      DELETE FROM @AllFreeTimes \n";
            sp.CommandLine += "      WHERE  PeriodEnd = PeriodStart \n";
            sp.CommandLine += " \n";
            // Holds the free times cut down further to the preblocks of the same business,
            // employee and resource. PreblockID is kept so that the booking-category links can be
            // looked up afterwards.
            sp.CommandLine += "      DECLARE @BELSAVELTimeSlots TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           EmployeeID  INT, \n";
            sp.CommandLine += "           BusinessID  INT, \n";
            sp.CommandLine += "           ResourceID  INT, \n";
            sp.CommandLine += "           PreblockID  INT, \n";
            sp.CommandLine += "           PeriodStart SMALLDATETIME, \n";
            sp.CommandLine += "           PeriodEnd   SMALLDATETIME \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      INSERT INTO @BELSAVELTimeSlots \n";
            sp.CommandLine += "                  (EmployeeID, \n";
            sp.CommandLine += "                   BusinessID, \n";
            sp.CommandLine += "                   ResourceID, \n";
            sp.CommandLine += "                   PreblockID, \n";
            sp.CommandLine += "                   PeriodStart, \n";
            sp.CommandLine += "                   PeriodEnd) \n";
            sp.CommandLine += "      (SELECT a.EmployeeID, \n";
            sp.CommandLine += "              a.BusinessID, \n";
            sp.CommandLine += "              a.ResourceID, \n";
            sp.CommandLine += "              p.PreblockID, \n";
            // This is the same overlap rule as before, now applied against the preblock. For
            // example, a free time of 09:00-12:00 and a preblock of 10:00-11:00 give a slot of
            // 10:00-11:00.
            sp.CommandLine += "              CASE \n";
            sp.CommandLine += "                WHEN a.PeriodStart >= p.Start THEN a.PeriodStart \n";
            sp.CommandLine += "                ELSE p.Start \n";
            sp.CommandLine += "              END AS TimeSlotStart, \n";
            sp.CommandLine += "              CASE \n";
            sp.CommandLine += "                WHEN a.PeriodEnd <= p.[End] THEN a.PeriodEnd \n";
            sp.CommandLine += "                ELSE p.[End] \n";
            sp.CommandLine += "              END AS TimeSlotEnd \n";
            sp.CommandLine += "       FROM   @AllFreeTimes a \n";
            // As with the work periods, the WHERE clause tests the preblock's columns, so a free
            // time with no matching preblock fails on NULLs and yields no slot.
            sp.CommandLine += "              LEFT JOIN Preblock p \n";
            sp.CommandLine += "                     ON a.BusinessID = p.Business_ID \n";
            sp.CommandLine += "                        AND a.EmployeeID = p.Employee_ID \n";
            sp.CommandLine += "                        AND a.ResourceID = p.Resource_ID \n";
            sp.CommandLine += "       WHERE  ( ( a.PeriodStart BETWEEN p.Start AND p.[End] ) \n";
            sp.CommandLine += "                 OR ( a.PeriodEnd BETWEEN p.Start AND p.[End] ) \n";
            sp.CommandLine += "                 OR ( p.Start BETWEEN a.PeriodEnd AND a.PeriodStart ) \n";
            sp.CommandLine += "                 OR ( p.[End] BETWEEN a.PeriodStart AND a.PeriodEnd ) )) \n";
            sp.CommandLine += " \n";
            // The times are DATETIME here. The SMALLDATETIME slot values are widened on insert
            // without any change to their value.
            sp.CommandLine += "      DECLARE @resultInclude TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           EmployeeID     INT, \n";
            sp.CommandLine += "           BusinessID     INT, \n";
            sp.CommandLine += "           ResourceID     INT, \n";
            sp.CommandLine += "           PeriodStart    DATETIME, \n";
            sp.CommandLine += "           PeriodEnd      DATETIME, \n";
            sp.CommandLine += "           BookingModelID INT \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      INSERT INTO @resultInclude \n";
            sp.CommandLine += "      --Filter out duplicates and apply bookingmodel filter (if any)  \n";
            // Each slot is matched to the booking models of the categories its preblock allows,
            // giving one row per slot and model. For example, a preblock allowing two categories
            // with one model each yields two rows that differ only in BookingModelID.
            sp.CommandLine += "      SELECT DISTINCT EmployeeID, \n";
            sp.CommandLine += "                      BusinessID, \n";
            sp.CommandLine += "                      ResourceID, \n";
            sp.CommandLine += "                      PeriodStart, \n";
            sp.CommandLine += "                      PeriodEnd, \n";
            sp.CommandLine += "                      bm.BookingModelID \n";
            sp.CommandLine += "      FROM   @BELSAVELTimeSlots belsavel \n";
            // These are LEFT JOINs, but the WHERE clause needs lnk.AllowItem = 1 and a non-NULL
            // BookingModelID. So slots with no category link, or whose category has no model, are
            // dropped.
            sp.CommandLine += "             LEFT JOIN lnkPreblockBookingCategory lnk \n";
            sp.CommandLine += "                    ON belsavel.PreblockID = lnk.Preblock_ID \n";
            sp.CommandLine += "             LEFT JOIN BookingModel bm \n";
            sp.CommandLine += "                    ON bm.BookingCategory_GUID = lnk.BookingCategory_GUID \n";
            // A NULL list lets every model through. Otherwise the model must appear in the list
            // that Getarraylist returns for @BookingModelIDSs.
            sp.CommandLine += "      WHERE  ( @BookingModelIDSs IS NULL \n";
            sp.CommandLine += "                OR bm.BookingModelID IN (SELECT * \n";
            sp.CommandLine += "                                         FROM   Getarraylist(@BookingModelIDSs)) ) \n";
            sp.CommandLine += "             AND lnk.AllowItem = 1 \n";
            sp.CommandLine += "             AND BookingModelID IS NOT NULL \n";
            sp.CommandLine += " \n";
            // This has the same columns in the same order as @resultInclude. The final UNION joins
            // the two through SELECT *, which matches columns by position.
            sp.CommandLine += "      DECLARE @resultExclude TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           EmployeeID     INT, \n";
            sp.CommandLine += "           BusinessID     INT, \n";
            sp.CommandLine += "           ResourceID     INT, \n";
            sp.CommandLine += "           PeriodStart    DATETIME, \n";
            sp.CommandLine += "           PeriodEnd      DATETIME, \n";
            sp.CommandLine += "           BookingModelID INT \n";
            sp.CommandLine += "        ) \n";
            // Pairs a category GUID with one of its booking models, so a category with several
            // qualifying models appears once for each model.
            sp.CommandLine += "      DECLARE @InvalidCategories TABLE \n";
            sp.CommandLine += "        ( \n";
            sp.CommandLine += "           categoryID     UNIQUEIDENTIFIER, \n";
            sp.CommandLine += "           bookingModelID INT \n";
            sp.CommandLine += "        ) \n";
            sp.CommandLine += " \n";
            // This collects the booking models of Type 1 categories. Only models flagged
            // UseInCreateInWeb are collected.
            sp.CommandLine += "      INSERT INTO @InvalidCategories \n";
            sp.CommandLine += "      SELECT bc.BookingCategoryGUID, \n";
            sp.CommandLine += "             bm.BookingModelID \n";
            sp.CommandLine += "      FROM   BookingCategory bc \n";
            // Requiring bm.BookingModelID IS NOT NULL removes categories that have no model, so
            // this LEFT JOIN keeps only matched rows.
            sp.CommandLine += "             LEFT JOIN BookingModel bm \n";
            sp.CommandLine += "                    ON bc.BookingCategoryGUID = bm.BookingCategory_GUID \n";
            sp.CommandLine += "      WHERE  Type = 1 \n";
            sp.CommandLine += "             AND bm.BookingModelID IS NOT NULL \n";
            sp.CommandLine += "             AND bm.UseInCreateInWeb = 1 \n";
            sp.CommandLine += " \n";
            sp.CommandLine += "      INSERT INTO @resultExclude \n";
            sp.CommandLine += "      --Filter out duplicates and apply bookingmodel filter (if any)  \n";
            // @BookingModelIDSs is not applied in this branch. For example, if @InvalidCategories
            // holds models of categories A and B, and a slot's preblock marks A with AllowItem =
            // 0, the slot gets one row for each of B's models. DISTINCT collapses the repeats that
            // arise when the preblock has several AllowItem = 0 links.
            sp.CommandLine += "      SELECT DISTINCT EmployeeID, \n";
            sp.CommandLine += "                      BusinessID, \n";
            sp.CommandLine += "                      ResourceID, \n";
            sp.CommandLine += "                      PeriodStart, \n";
            sp.CommandLine += "                      PeriodEnd, \n";
            sp.CommandLine += "                      ic.bookingModelID \n";
            // The comma makes this a cross join. Every slot in a block with AllowItem = 0 is
            // paired with every model in @InvalidCategories except those of the categories that
            // its own block marks with AllowItem = 0.
            sp.CommandLine += "      FROM   @BELSAVELTimeSlots belsavel \n";
            sp.CommandLine += "             LEFT JOIN lnkPreblockBookingCategory lnk \n";
            sp.CommandLine += "                    ON lnk.Preblock_ID = belsavel.PreblockID, \n";
            sp.CommandLine += "             @InvalidCategories ic \n";
            sp.CommandLine += "      WHERE  lnk.AllowItem = 0 \n";
            sp.CommandLine += "             AND ic.categoryID NOT IN (SELECT x.BookingCategory_GUID \n";
            sp.CommandLine += "                                       FROM   lnkPreblockBookingCategory x \n";
            sp.CommandLine += "                                       WHERE  x.Preblock_ID = belsavel.PreblockID \n";
            sp.CommandLine += "                                              AND x.AllowItem = 0) \n";
            sp.CommandLine += " \n";
            // UNION removes rows found in both tables. The result columns take their names from
            // @resultExclude. With no ORDER BY, the rows come back in no set order.
            sp.CommandLine += "      SELECT * \n";
            sp.CommandLine += "      FROM   @resultExclude \n";
            sp.CommandLine += "      UNION \n";
            sp.CommandLine += "      SELECT * \n";
            sp.CommandLine += "      FROM   @resultInclude \n";
            sp.CommandLine += "  END ";

            // The returned SP holds the whole CREATE PROCEDURE text in CommandLine along with the
            // version data given to its constructor.
            return sp;
        }
    }
}
