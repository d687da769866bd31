/*
 * Builds the script for a stored procedure that finds bookable free time for one employee at one
 * business within a date range, and returns it on an SP object without executing it. The script
 * first settles a booking-model filter. It uses the explicit ID list, else the list named by
 * setting 376, else every model flagged UseInCreateInWeb. It then finds gaps between busy bookings
 * on the employee's resources and between the employee's own busy periods, and intersects those
 * gaps with overlapping work periods. The result is clipped to preblocks and emitted per booking
 * model through an include pass and an exclude pass merged by UNION.
 */
using System;

using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Groups stored procedure definitions. Each method returns one SP object that carries the
    /// name, the app versions and the full CREATE PROCEDURE text. The OpusDB attribute on the
    /// method describes the same procedure, so the attribute and the returned SP describe one
    /// script and belong together when either is edited.
    /// </summary>
    internal partial class OpusSP
    {
        /// <summary>
        /// The name, OpusAppVer.Opus71, 2153 and 2187 appear both here and in the SP constructor
        /// below, and the method name ends in 2187 as well. Keep all of these identical, so the
        /// attribute and the object it marks never describe different versions of
        /// SearchFreeWorkPeriodsBELSAVEL.
        /// </summary>
        [OpusDB (
             "SearchFreeWorkPeriodsBELSAVEL"
            ,6501
            ,OpusAppVer.Opus71
            ,2153
            ,OPUS.Main.OpusBuild.General
            ,OpusAppVer.Opus71
            ,2187)]
        public SP SearchFreeWorkPeriodsBELSAVEL2187()
        {
            // The verbatim string keeps the script's line breaks, so each -- comment inside the
            // SQL ends at its own line. In the script, each employee gap is clipped to each
            // overlapping work period by taking the later start and the earlier end, and clips of
            // zero or negative length are then deleted. For example, free 10:00-14:00 against work
            // 09:00-12:00 gives 10:00-12:00. In the settings lookup, TOP(1) with descending
            // Employee_ID and Business_ID prefers an employee-and-business setting over a
            // business-only one, because NULL sorts lowest.
            return new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2153, "Stored procdure used by the internet timebook to retrieve free timeslots", OpusAppVer.Opus71, 2187)
            {
            CommandLine = @"CREATE PROCEDURE[dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate       DATETIME, 
                                                 @EndDate         DATETIME, 
                                                 @Weekdays        VARCHAR(MAX), 
                                                 @EmployeeID      INT, 
                                                 @BusinessID      INT, 
                                                 @BookingModelIDs VARCHAR(MAX) = NULL) 
AS 
  BEGIN 
      SET NOCOUNT ON 
 
      IF @StartDate > @EndDate 
        BEGIN 
            RAISERROR ('@StartDate must be less than or equal to @EndDate',11,1) 
        END 
 
      --By determining which bookingmodel filter applies   
      DECLARE @BookingModels TABLE 
        ( 
           BookingModel_ID INT 
        ) 
 
      --If no bookingmodels are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.    
      --Otherwise use the specified bookingmodels   
      IF( @BookingModelIDs IS NULL ) 
        BEGIN 
            --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check) 			   
            DECLARE @EnterPriseID INT =(SELECT Enterprise_ID 
              FROM   BusinessActor 
              WHERE  ActorID = @BusinessID 
                     AND Enterprise_ID IS NOT NULL) 
            --Get the bookingmodels from the settings. The SettingID for the internettimebooking lists is 376    
            DECLARE @bookingModelListID INT =(SELECT TOP(1) SettingValue 
              FROM   RegSetting 
              WHERE  Setting_ID = 376 
                     AND ( ( Employee_ID = @EmployeeID 
                             AND Business_ID = @BusinessID ) 
                            OR ( Business_ID = @BusinessID 
                                 AND Employee_ID IS NULL ) 
                            OR ( Enterprise_ID = @EnterPriseID ) ) 
              ORDER  BY Employee_ID DESC, 
                        Business_ID DESC) 
 
            PRINT @bookingModelListID 
 
            IF( @bookingModelListID IS NULL 
                 OR @bookingModelListID < 1 ) 
              BEGIN 
                  INSERT INTO @BookingModels 
                  SELECT DISTINCT( BookingModelID ) 
                  FROM   BookingModel 
                  WHERE  UseInCreateInWeb = 1 
              END 
            ELSE 
              BEGIN 
                  INSERT INTO @BookingModels 
                  SELECT DISTINCT( BookingModel_ID ) 
                  FROM   lnkBookingModelList 
                  WHERE  BookingModelList_ID = @bookingModelListID 
              END 
        END 
      ELSE 
        BEGIN 
            INSERT INTO @BookingModels 
            SELECT * 
            FROM   Getarraylist(@BookingModelIDs) 
        END 
 
      DECLARE @BookingPeriod TABLE 
        ( 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME, 
           Employee_ID INT 
        ) 
 
      --Alla perioder som ligger på behandlaren.       
      INSERT INTO @BookingPeriod 
                  (PeriodStart, 
                   PeriodEnd, 
                   Employee_ID) 
      (SELECT dbo.BookingObject.Start, 
              dbo.BookingObject.[End], 
              dbo.Period.Employee_ID 
       FROM   dbo.Period 
              INNER JOIN dbo.BookingObject 
                      ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID 
              INNER JOIN dbo.BaseBookingObject 
                      ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID 
       WHERE  period.Employee_ID = @EmployeeID 
              AND BookingObject.STATUS = 1 
              AND BaseBookingObject.Busy = 1 
              AND period.PeriodStart <= @EndDate AND period.PeriodEnd > @StartDate) 
 
      DECLARE @SearchBookings TABLE 
        ( 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME, 
           Resource_ID INT 
        ) 
 
      --Alla bokningar som ligger på behandlarens resurser      
      INSERT INTO @SearchBookings 
                  (PeriodStart, 
                   PeriodEnd, 
                   Resource_ID) 
      (SELECT Booking.Start       AS PeriodStart, 
              Booking.[End]       AS PeriodEnd, 
              Booking.Resource_ID AS Resource_ID 
       FROM   Booking 
       WHERE  ( Booking.Resource_ID IN (SELECT Resource_ID 
                                        FROM   lnkEmployeeResource 
                                        WHERE  Employee_ID = @EmployeeID) ) 
              AND Booking.STATUS = 1 
              AND Booking.Busy = 1 
              AND Booking.Start BETWEEN @StartDate AND @EndDate) 
 
      DECLARE @FreeResourceTime TABLE 
        ( 
           Resource_ID INT, 
           StartDate   SMALLDATETIME, 
           EndDate     SMALLDATETIME 
        ) 
 
      --Leta upp alla luckor på resurserna       
      INSERT INTO @FreeResourceTime 
                  (Resource_ID, 
                   StartDate, 
                   EndDate) 
      (SELECT theStart.Resource_ID, 
              theStart.PeriodEnd                                   AS StartDate, 
              (SELECT Min(theEnd.PeriodStart) 
               FROM   @SearchBookings theEnd 
               WHERE  theEnd.Resource_ID = theStart.Resource_ID 
                      AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate 
       FROM   @SearchBookings theStart 
       WHERE  NOT EXISTS (SELECT * 
                          FROM   @SearchBookings After 
                          WHERE  theStart.Resource_ID = After.Resource_ID 
                                 AND After.PeriodStart <= theStart.PeriodEnd 
                                 AND After.PeriodEnd > theStart.PeriodEnd) 
       UNION 
       SELECT Resource_ID, 
              @StartDate, 
              Min(PeriodStart) 
       FROM   @SearchBookings 
       GROUP  BY Resource_ID 
       HAVING @StartDate > Min(PeriodStart)) 
 
      UPDATE @FreeResourceTime 
      SET    EndDate = @EndDate 
      WHERE  EndDate IS NULL 
 
      INSERT INTO @FreeResourceTime 
                  (Resource_ID, 
                   StartDate, 
                   EndDate) 
      SELECT Resource_ID, 
             @StartDate, 
             @EndDate 
      FROM   lnkEmployeeResource 
      WHERE  Employee_ID = @EmployeeID 
 
      DECLARE @FreeEmployeeTime TABLE 
        ( 
           Employee_ID INT, 
           StartDate   SMALLDATETIME, 
           EndDate     SMALLDATETIME 
        ) 
 
      --Leta upp alla luckor på behandlaren(personlig resurs)      
      INSERT INTO @FreeEmployeeTime 
                  (Employee_ID, 
                   StartDate, 
                   EndDate) 
      (SELECT DISTINCT theStart.Employee_ID, 
                       theStart.PeriodEnd                                   AS StartDate, 
                       (SELECT Min(theEnd.PeriodStart) 
                        FROM   @BookingPeriod theEnd 
                        WHERE  theEnd.Employee_ID = theStart.Employee_ID 
                               AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate 
       FROM   @BookingPeriod theStart 
       WHERE  NOT EXISTS (SELECT * 
                          FROM   @BookingPeriod After 
                          WHERE  theStart.Employee_ID = After.Employee_ID 
                                 AND After.PeriodStart <= theStart.PeriodEnd 
                                 AND After.PeriodEnd > theStart.PeriodEnd) 
       UNION 
       SELECT Employee_ID, 
              @StartDate, 
              Min(PeriodStart) 
       FROM   @BookingPeriod 
       GROUP  BY Employee_ID) 
 
      UPDATE @FreeEmployeeTime 
      SET    EndDate = @EndDate 
      WHERE  EndDate IS NULL 
 
      INSERT INTO @FreeEmployeeTime 
                  (Employee_ID, 
                   StartDate, 
                   EndDate) 
      SELECT ActorID, 
             @StartDate, 
             @EndDate 
      FROM   Employee 
      WHERE  ActorID = @EmployeeID 
             AND NOT ActorID IN (SELECT Employee_ID 
                                 FROM   @FreeEmployeeTime) 
 
      DECLARE @WorkPeriods TABLE 
        ( 
           Employee_ID INT, 
           Business_ID INT, 
           Resource_ID INT, 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME 
        ) 
 
      --Slå samman alla arbetstider   
      INSERT INTO @WorkPeriods 
                  (Employee_ID, 
                   Business_ID, 
                   Resource_ID, 
                   PeriodStart, 
                   PeriodEnd) 
      SELECT DISTINCT Employee_ID, 
                      Business_ID, 
                      Resource_ID, 
                      PeriodStart, 
                      PeriodEnd 
      FROM   WorkPeriod 
      WHERE  Employee_ID = @EmployeeID 
             AND Business_ID = @BusinessID 
             AND Resource_ID IN (SELECT Resource_ID 
                                 FROM   @FreeResourceTime) 
             AND ( ( PeriodStart BETWEEN @StartDate AND @EndDate ) 
                    OR ( PeriodEnd BETWEEN @StartDate AND @EndDate ) 
                    OR ( @StartDate BETWEEN PeriodStart AND PeriodEnd ) 
                    OR ( @EndDate BETWEEN PeriodStart AND PeriodEnd ) ) 
 
      DECLARE @FreeEmployeeTimeInWP TABLE 
        ( 
           Employee_ID INT, 
           Business_ID INT, 
           Resource_ID INT, 
           StartDate   SMALLDATETIME, 
           EndDate     SMALLDATETIME 
        ) 
 
      --Ta bort alla behandlarluckor som inte är inom arbetstid, blir flera rader om man har arbetstid på flera resurser      
      INSERT INTO @FreeEmployeeTimeInWP 
                  (Employee_ID, 
                   Business_ID, 
                   Resource_ID, 
                   StartDate, 
                   EndDate) 
      ( 
      --WP completely in FT      
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             WP.PeriodStart, 
             WP.PeriodEnd 
      FROM   @FreeEmployeeTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Employee_ID = WP.Employee_ID 
             AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate 
             AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate 
      UNION 
      --FT completely in WP      
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             FET.StartDate, 
             FET.EndDate 
      FROM   @FreeEmployeeTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Employee_ID = WP.Employee_ID 
             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
             AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
      UNION 
      --FT end of WP      
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             FET.StartDate, 
             WP.PeriodEnd AS EndDate 
      FROM   @FreeEmployeeTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Employee_ID = WP.Employee_ID 
             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
             AND FET.EndDate > WP.PeriodEnd 
             AND FET.StartDate <> WP.PeriodEnd 
       UNION 
       --FT begining of WP      
       SELECT WP.Employee_ID, 
              WP.Business_ID, 
              WP.Resource_ID, 
              WP.PeriodStart AS StartDate, 
              FET.EndDate 
       FROM   @FreeEmployeeTime FET, 
              @WorkPeriods WP 
       WHERE  FET.Employee_ID = WP.Employee_ID 
              AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
              AND FET.StartDate < WP.PeriodStart 
              AND FET.EndDate <> WP.PeriodStart) 
 
      DECLARE @AllFreeTimes TABLE 
        ( 
           EmployeeID  INT, 
           BusinessID  INT, 
           ResourceID  INT, 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME 
        ) 
 
      INSERT INTO @AllFreeTimes 
      --Ta bort behandlarluckor från resurser som inte är lediga      
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             CASE 
               WHEN FET.StartDate >= WP.PeriodStart THEN FET.StartDate 
               ELSE WP.PeriodStart 
             END AS PeriodStart, 
             CASE 
               WHEN FET.EndDate <= WP.PeriodEnd THEN FET.EndDate 
               ELSE WP.PeriodEnd 
             END AS PeriodEnd 
      FROM   @FreeEmployeeTime FET 
             LEFT JOIN @WorkPeriods WP 
                    ON FET.Employee_ID = WP.Employee_ID 
      WHERE  ( ( FET.StartDate BETWEEN WP.PeriodStart AND wp.PeriodEnd ) 
                OR ( FET.EndDate BETWEEN WP.PeriodStart AND wp.PeriodEnd ) 
                OR ( WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate ) 
                OR ( WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate ) ) 
 
      --Remove free times with length 0 or less     
      DELETE FROM @AllFreeTimes 
      WHERE  PeriodEnd <= PeriodStart 
 
      DECLARE @BELSAVELTimeSlots TABLE 
        ( 
           EmployeeID  INT, 
           BusinessID  INT, 
           ResourceID  INT, 
           PreblockID  INT, 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME 
        ) 
 
      INSERT INTO @BELSAVELTimeSlots 
                  (EmployeeID, 
                   BusinessID, 
                   ResourceID, 
                   PreblockID, 
                   PeriodStart, 
                   PeriodEnd) 
      (SELECT a.EmployeeID, 
              a.BusinessID, 
              a.ResourceID, 
              p.PreblockID, 
              CASE 
                WHEN a.PeriodStart >= p.Start THEN a.PeriodStart 
                ELSE p.Start 
              END AS TimeSlotStart, 
              CASE 
                WHEN a.PeriodEnd <= p.[End] THEN a.PeriodEnd 
                ELSE p.[End] 
              END AS TimeSlotEnd 
       FROM   @AllFreeTimes a 
              LEFT JOIN Preblock p 
                     ON a.BusinessID = p.Business_ID 
                        AND a.EmployeeID = p.Employee_ID 
                        AND a.ResourceID = p.Resource_ID 
       WHERE  ( ( a.PeriodStart BETWEEN p.Start AND p.[End] ) 
                 OR ( a.PeriodEnd BETWEEN p.Start AND p.[End] ) 
                 OR ( p.Start BETWEEN a.PeriodEnd AND a.PeriodStart ) 
                 OR ( p.[End] BETWEEN a.PeriodStart AND a.PeriodEnd ) )) 
 
      DECLARE @resultInclude TABLE 
        ( 
           EmployeeID     INT, 
           BusinessID     INT, 
           ResourceID     INT, 
           PeriodStart    DATETIME, 
           PeriodEnd      DATETIME, 
           BookingModelID INT 
        ) 
 
      INSERT INTO @resultInclude 
      --Filter out duplicates and apply bookingmodel filter (if any)     
      SELECT DISTINCT EmployeeID, 
                      BusinessID, 
                      ResourceID, 
                      PeriodStart, 
                      PeriodEnd, 
                      bm.BookingModelID 
      FROM   @BELSAVELTimeSlots belsavel 
             LEFT JOIN lnkPreblockBookingCategory lnk 
                    ON belsavel.PreblockID = lnk.Preblock_ID 
             LEFT JOIN BookingModel bm 
                    ON bm.BookingCategory_GUID = lnk.BookingCategory_GUID 
      WHERE  ( bm.BookingModelID IN (SELECT * 
                                     FROM   @BookingModels) ) 
             AND lnk.AllowItem = 1 
             AND bm.UseInCreateInWeb = 1 
             AND BookingModelID IS NOT NULL 
 
      DECLARE @resultExclude TABLE 
        ( 
           EmployeeID     INT, 
           BusinessID     INT, 
           ResourceID     INT, 
           PeriodStart    DATETIME, 
           PeriodEnd      DATETIME, 
           BookingModelID INT 
        ) 
      DECLARE @InvalidCategories TABLE 
        ( 
           categoryID     UNIQUEIDENTIFIER, 
           bookingModelID INT 
        ) 
 
      INSERT INTO @InvalidCategories 
      SELECT bc.BookingCategoryGUID, 
             bm.BookingModelID 
      FROM   BookingCategory bc 
             LEFT JOIN BookingModel bm 
                    ON bc.BookingCategoryGUID = bm.BookingCategory_GUID 
      WHERE  Type = 1 
             AND bm.BookingModelID IS NOT NULL 
             AND bm.UseInCreateInWeb = 1 
             AND ( bm.BookingModelID IN (SELECT * 
                                         FROM   @BookingModels) ) 
 
      INSERT INTO @resultExclude 
      --Filter out duplicates and apply bookingmodel filter (if any)     
      SELECT DISTINCT EmployeeID, 
                      BusinessID, 
                      ResourceID, 
                      PeriodStart, 
                      PeriodEnd, 
                      ic.bookingModelID 
      FROM   @BELSAVELTimeSlots belsavel 
             LEFT JOIN lnkPreblockBookingCategory lnk 
                    ON lnk.Preblock_ID = belsavel.PreblockID, 
             @InvalidCategories ic 
      WHERE  lnk.AllowItem = 0 
             AND ic.categoryID NOT IN (SELECT x.BookingCategory_GUID 
                                       FROM   lnkPreblockBookingCategory x 
                                       WHERE  x.Preblock_ID = belsavel.PreblockID 
                                              AND x.AllowItem = 0) 
 
      SELECT * 
      FROM   @resultExclude 
      UNION 
      SELECT * 
      FROM   @resultInclude 
  END " };
        }
    }
}
