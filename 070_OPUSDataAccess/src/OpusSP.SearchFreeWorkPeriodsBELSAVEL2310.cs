/*
 * Builds the SP that describes the SearchFreeWorkPeriodsBELSAVEL stored procedure for Opus71 2309
 * to 2310 and returns it with the full CREATE PROCEDURE text in CommandLine. That SQL finds free
 * time for one employee at one business. It first picks the booking models to filter by and
 * collects the busy bookings and periods on the employee's linked resources. It then takes the
 * gaps between them and cuts those gaps down to active work periods and then to preblocks. Last,
 * it pairs each slot with booking models through the preblock's category links. The SP is created,
 * its CommandLine is set, and it is then returned.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The procedure name and the Opus71 2309 and 2310 values repeat those passed to the SP
        /// constructor below. The method name ends in the last of these values.
        /// </summary>
        [OpusDB("SearchFreeWorkPeriodsBELSAVEL", 6501, OpusAppVer.Opus71, 2309, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2310)]
        public SP SearchFreeWorkPeriodsBELSAVEL2310()
        {
            // The constructor takes the name, a start version and number, a description, and an
            // end version and number. These repeat the attribute on this method and must be
            // changed with it. Busy time has two sources: Booking rows on any resource linked to
            // @EmployeeID in lnkEmployeeResource, and Period rows on the employee, which are
            // copied onto every linked resource. Both are clipped to start no earlier than
            // @StartDate. A gap starts at a booking's end when no other booking on that resource
            // covers that instant, and it runs to the next later booking start. A NULL end becomes
            // @EndDate. A resource with no qualifying bookings gets the whole window.
            var sp = new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2309
                , "Stored procdure used by the internet timebook to retrieve free timeslots"
                , OpusAppVer.Opus71, 2310);
#pragma warning disable CA2000 // Dispose objects before losing scope
            // When @BookingModelIDs is NULL, the setting 376 row is picked with ORDER BY
            // Employee_ID DESC, Business_ID DESC. SQL Server sorts NULL lowest, so an
            // employee-and-business row wins over a business-wide row, which wins over an
            // enterprise row. A missing value, or one below 1, falls back to every BookingModel
            // with UseInCreateInWeb = 1.
            sp.CommandLine = @"CREATE PROCEDURE [dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate       DATETIME, 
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
      (SELECT (CASE WHEN dbo.BookingObject.Start > @StartDate THEN dbo.BookingObject.Start ELSE @StartDate END), 
              dbo.BookingObject.[End], 
              @EmployeeID 
       FROM   dbo.Period 
              INNER JOIN dbo.BookingObject 
                      ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID 
              INNER JOIN dbo.BaseBookingObject 
                      ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID 
       WHERE  ( period.Employee_ID = @EmployeeID ) 
              AND BookingObject.STATUS = 1 
              AND BaseBookingObject.Busy = 1 
              AND period.PeriodStart <= @EndDate AND period.PeriodEnd > @StartDate) 
 
      DECLARE @SearchBookings TABLE 
        ( 
           PeriodStart SMALLDATETIME, 
           PeriodEnd   SMALLDATETIME, 
           Resource_ID INT, 
           Uniqueifier INT NOT NULL IDENTITY(1, 1), 
           UNIQUE CLUSTERED (Resource_ID, PeriodStart, PeriodEnd, Uniqueifier) 
        ) 
 
      --Alla bokningar som ligger på behandlarens resurser       
      INSERT INTO @SearchBookings 
                  (PeriodStart, 
                   PeriodEnd, 
                   Resource_ID) 
      (SELECT (CASE WHEN Booking.Start > @StartDate THEN Booking.Start ELSE @StartDate END) AS PeriodStart, 
              Booking.[End]       AS PeriodEnd, 
              Booking.Resource_ID AS Resource_ID 
       FROM   Booking 
       WHERE  ( Booking.Resource_ID IN (SELECT Resource_ID 
                                        FROM   lnkEmployeeResource 
                                        WHERE  Employee_ID = @EmployeeID) ) 
              AND Booking.STATUS = 1 
              AND Booking.Busy = 1 
              AND Booking.Start <= @EndDate 
              AND Booking.[End] >= @StartDate) 
 
      INSERT INTO @SearchBookings 
                  (PeriodStart, 
                   PeriodEnd, 
                   Resource_ID) 
      (SELECT bookingPeriod.PeriodStart, 
              bookingPeriod.PeriodEnd, 
              lnk.Resource_ID 
       FROM   @BookingPeriod AS bookingPeriod 
              JOIN lnkEmployeeResource lnk 
                ON lnk.Employee_ID = bookingPeriod.Employee_ID) 
 
      DECLARE @FreeResourceTime TABLE 
        ( 
           Resource_ID INT, 
           StartDate   SMALLDATETIME, 
           EndDate     SMALLDATETIME, 
           Uniqueifier INT NOT NULL IDENTITY(1, 1), 
           UNIQUE CLUSTERED (Resource_ID, StartDate, EndDate, Uniqueifier) 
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
       HAVING @StartDate >= Min(PeriodStart)) 
 
      UPDATE @FreeResourceTime 
      SET    EndDate = @EndDate 
      WHERE  EndDate IS NULL 
 
      INSERT INTO @FreeResourceTime 
                  (Resource_ID, 
                   StartDate, 
                   EndDate) 
      SELECT Resource_ID, 
             @StartDate                AS StartDate, 
             Min(bookings.PeriodStart) AS EndDate 
      FROM   @SearchBookings AS bookings 
      GROUP  BY Resource_ID 
 
      INSERT INTO @FreeResourceTime 
                  (Resource_ID, 
                   StartDate, 
                   EndDate) 
      SELECT Resource_ID, 
             @StartDate AS StartDate, 
             @EndDate   AS EndDate 
      FROM   lnkEmployeeResource lnk 
      WHERE  lnk.Employee_ID = @EmployeeID 
             AND NOT EXISTS (SELECT 1 
                             FROM   @SearchBookings 
                             WHERE  ( PeriodStart >= @StartDate 
                                       OR PeriodEnd <= @EndDate ) 
                                    AND Resource_ID = lnk.Resource_ID) 
      GROUP  BY Resource_ID 
 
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
			AND Status = 1 
 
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
      FROM   @FreeResourceTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Resource_ID = WP.Resource_ID 
             AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate 
             AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate 
      UNION 
      --FT completely in WP       
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             FET.StartDate, 
             FET.EndDate 
      FROM   @FreeResourceTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Resource_ID = WP.Resource_ID 
             AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
             AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
      UNION 
      --FT end of WP       
      SELECT WP.Employee_ID, 
             WP.Business_ID, 
             WP.Resource_ID, 
             FET.StartDate, 
             WP.PeriodEnd AS EndDate 
      FROM   @FreeResourceTime FET, 
             @WorkPeriods WP 
      WHERE  FET.Resource_ID = WP.Resource_ID 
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
       FROM   @FreeResourceTime FET, 
              @WorkPeriods WP 
       WHERE  FET.Resource_ID = WP.Resource_ID 
              AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd 
              AND FET.StartDate < WP.PeriodStart 
              AND FET.EndDate <> WP.PeriodStart) 
 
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
      (SELECT a.Employee_ID, 
              a.Business_ID, 
              a.Resource_ID, 
              p.PreblockID, 
              CASE 
                WHEN a.StartDate >= p.Start THEN a.StartDate 
                ELSE p.Start 
              END AS TimeSlotStart, 
              CASE 
                WHEN a.EndDate <= p.[End] THEN a.EndDate 
                ELSE p.[End] 
              END AS TimeSlotEnd 
       FROM   @FreeEmployeeTimeInWP a 
              INNER JOIN Preblock p 
                      ON a.Business_ID = p.Business_ID 
                         AND a.Employee_ID = p.Employee_ID 
                         AND a.Resource_ID = p.Resource_ID 
       WHERE  ( ( a.StartDate BETWEEN p.Start AND p.[End] ) 
                 OR ( a.EndDate BETWEEN p.Start AND p.[End] ) 
                 OR ( p.Start BETWEEN a.EndDate AND a.StartDate ) 
                 OR ( p.[End] BETWEEN a.StartDate AND a.EndDate ) )) 
 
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
             AND (UseInCreateInWeb = 1 OR UseInCancelInWeb = 1 OR UseInChangeInWeb = 1) 
             AND BookingModelID IS NOT NULL 
             AND PeriodStart != PeriodEnd 
 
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
             AND (UseInCreateInWeb = 1 OR UseInCancelInWeb = 1 OR UseInChangeInWeb = 1) 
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
  END ";
#pragma warning restore CA2000 // Dispose objects before losing scope
            return sp;
        }
    }
}
