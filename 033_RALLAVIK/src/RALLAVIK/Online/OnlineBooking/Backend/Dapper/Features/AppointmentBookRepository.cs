using System;
using System.Collections.Generic;
using System.Linq;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Features
{
    /// <summary>
    /// Loads one clinician's appointment book at one clinic for a date range through a single
    /// multi-result SQL batch. The batch's result sets are read in a fixed order.
    /// </summary>
    public class AppointmentBookRepository : IAppointmentBookRepository
    {
        private readonly IDbContext _dbContext;

        public AppointmentBookRepository(IDbContext dbContext)
        {
            _dbContext = dbContext;
        }

        /// <summary>
        /// Throws when StartDate is after EndDate. Equal dates are allowed.
        /// </summary>
        public AppointmentBook GetAppointmentBookingData(GetAvailableTimesCriteria criteria)
        {
            if (criteria.StartDate > criteria.EndDate)
            {
                throw new ArgumentException("@StartDate must be less than or equal to @EndDate");
            }

            // An empty TreatmentIds array becomes null, which makes the SQL fall back to the
            // configured or web-enabled booking models. The ids are sent as one comma-joined
            // string, for example 12,15 for ids 12 and 15, which the SQL splits with Getarraylist.
            // TreatmentIds itself must not be null, since its Length is read.
            var param = new
            {
                StartDate = criteria.StartDate,
                EndDate = criteria.EndDate,
                BusinessID = criteria.ClinicId,
                EmployeeID = criteria.ClinicianId,
                BookingModelIDs = criteria.TreatmentIds.Length > 0 ? string.Join(",", criteria.TreatmentIds) : null
            };

            // Each temp table is dropped first if it exists, so the batch can rerun on a session
            // that still holds the tables. The SELECT statements produce five result sets in this
            // order: busy employee time, busy resource time, preblocks, preblock treatments, and
            // limits. The reads below depend on that order. In the setting lookup, ORDER BY
            // Employee_ID DESC, Business_ID DESC puts NULLs last, so an employee-level setting
            // outranks a business-level one, which outranks an enterprise-level one.
            const string sql = @"
IF OBJECT_ID('tempdb.dbo.#BookingModels') IS NOT NULL
BEGIN
DROP Table #BookingModels
END
--By determining which bookingmodel filter applies
CREATE TABLE #BookingModels
(
    BookingModel_ID INT PRIMARY KEY NOT NULL
);

--If no booking models are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.
--Otherwise use the specified bookingmodels
IF @BookingModelIDs IS NOT NULL
    BEGIN
        INSERT INTO #BookingModels
        SELECT *
          FROM Getarraylist(@BookingModelIDs);
    END
ELSE
    BEGIN
        --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check)
        DECLARE @EnterPriseID INT= (
            SELECT Enterprise_ID
              FROM BusinessActor
             WHERE ActorID = @BusinessID
               AND Enterprise_ID IS NOT NULL);
        --Get the booking models from the settings. The SettingID for the internettimebooking lists is 376
        DECLARE @bookingModelListID INT =
            (SELECT TOP (1) SettingValue
               FROM RegSetting
              WHERE Setting_ID = 376
                AND (Employee_ID = @EmployeeID
                         AND Business_ID = @BusinessID
                  OR Business_ID = @BusinessID
                         AND Employee_ID IS NULL
                  OR Enterprise_ID = @EnterPriseID
                  )
              ORDER BY Employee_ID DESC, Business_ID DESC);

        IF @bookingModelListID IS NULL OR @bookingModelListID < 1
            INSERT INTO #BookingModels
            SELECT DISTINCT BookingModelID
              FROM BookingModelObject
             WHERE UseInCreateInWeb = 1
                OR UseInCancelInWeb = 1
                OR UseInChangeInWeb = 1;
        ELSE
            INSERT INTO #BookingModels
            SELECT DISTINCT BookingModel_ID
              FROM lnkBookingModelList
             WHERE BookingModelList_ID = @bookingModelListID;
    END;

IF OBJECT_ID('tempdb.dbo.#ResourcesWorkedOn') IS NOT NULL
BEGIN
DROP Table #ResourcesWorkedOn
END

CREATE TABLE #ResourcesWorkedOn
(
    Resource_ID INT NOT NULL PRIMARY KEY
);

INSERT INTO #ResourcesWorkedOn
SELECT Resource_ID
  FROM lnkEmployeeResource AS lnk
 WHERE lnk.Employee_ID = @EmployeeID;

IF OBJECT_ID('tempdb.dbo.#WorkPeriods') IS NOT NULL
BEGIN
DROP TABLE #WorkPeriods;
END
CREATE TABLE #WorkPeriods
(
    EmployeeID INT,
    BusinessID INT,
    ResourceID INT,
    [Start]    SMALLDATETIME,
    [End]      SMALLDATETIME
);
CREATE CLUSTERED INDEX NCI_WorkPeriod_EmployeeID_BusinessID_ResourceID_Start_End ON #WorkPeriods (EmployeeID, BusinessID, ResourceID, [Start], [End]);

--Merge all working hours
INSERT INTO #WorkPeriods(EmployeeID, BusinessID, ResourceID, [Start], [End])
SELECT DISTINCT Employee_ID
              , Business_ID
              , Resource_ID
              , PeriodStart
              , PeriodEnd
  FROM WorkPeriod
 WHERE Employee_ID = @EmployeeID
   AND Business_ID = @BusinessID
   AND Resource_ID IN (SELECT Resource_ID FROM #ResourcesWorkedOn)
   AND (PeriodStart BETWEEN @StartDate AND @EndDate
     OR PeriodEnd BETWEEN @StartDate AND @EndDate
     OR @StartDate BETWEEN PeriodStart AND PeriodEnd
     OR @EndDate BETWEEN PeriodStart AND PeriodEnd)
   AND STATUS = 1;

IF OBJECT_ID('tempdb.dbo.#BusyEmployeeTime') IS NOT NULL
BEGIN
DROP TABLE #BusyEmployeeTime;
END

CREATE TABLE #BusyEmployeeTime
(
    ID         INT,
    EmployeeID INT,
    ResourceID INT,
    StartDate  SMALLDATETIME,
    EndDate    SMALLDATETIME
);

INSERT INTO #BusyEmployeeTime
SELECT BookingObject.BookingID
     , Period.Employee_ID
     , BookingObject.Resource_ID
     , Period.PeriodStart AS StartDate
     , Period.PeriodEnd AS EndDate
  FROM BookingObject
       JOIN BaseBookingObject
         ON BaseBookingObject.BaseBookingID = BookingObject.BookingID
        AND BaseBookingObject.Business_ID = @BusinessID
       JOIN Period -- This will add Bookings that have Pride 3 and 4 which are available and should not be added. Ideas? New #Period temp table maybe?
         ON Period.Booking_ID = BookingObject.BookingID
        AND Period.Pride IN (1, 4, 5) -- more pride for booking can be defined as pride 3 or 4. 3 and 4 are free pride bookings
        AND Period.Employee_ID = @EmployeeID
 WHERE
       BookingObject.STATUS = 1
   AND BaseBookingObject.Busy = 1
   AND BookingObject.Start < @EndDate AND BookingObject.[End] > @StartDate; -- intersecting

IF OBJECT_ID('tempdb.dbo.#BusyResourceTime') IS NOT NULL
BEGIN
DROP TABLE #BusyResourceTime;
END

CREATE TABLE #BusyResourceTime
(
    ID         INT,
    StartDate  SMALLDATETIME,
    EndDate    SMALLDATETIME,
    ResourceID INT,
    EmployeeID INT NULL,
);

INSERT INTO #BusyResourceTime
SELECT BookingObject.BookingID
     , Period.PeriodStart AS StartDate
     , Period.PeriodEnd AS EndDate
     , BookingObject.Resource_ID
     , CASE WHEN Period.Employee_ID = @EmployeeID
            THEN @EmployeeID
            ELSE NULL
       END
  FROM BookingObject
       JOIN BaseBookingObject
         ON BaseBookingObject.BaseBookingID = BookingObject.BookingID
        AND BaseBookingObject.Business_ID = @BusinessID
       JOIN Period 
         ON Period.Booking_ID = BookingObject.BookingID
 WHERE
     BookingObject.Resource_ID IN
     (SELECT DISTINCT Resource_ID
FROM #ResourcesWorkedOn)
   AND BookingObject.STATUS = 1
   AND BaseBookingObject.Busy = 1
   AND BookingObject.Start < @EndDate AND BookingObject.[End] > @StartDate; -- intersecting

SELECT * 
  FROM #BusyEmployeeTime
 ORDER BY ResourceID, StartDate, EndDate;

 SELECT * 
  FROM #BusyResourceTime
 ORDER BY ResourceID, StartDate, EndDate;

IF OBJECT_ID('tempdb.dbo.#BelsavelPreblocks') IS NOT NULL
BEGIN
DROP TABLE #BelsavelPreblocks;
END

CREATE TABLE #BelsavelPreblocks
(
    Id                                 INT           NOT NULL,
    Name                               VARCHAR(20)   NOT NULL,
    EmployeeID                         INT           NOT NULL,
    BusinessID                         INT           NOT NULL,
    ResourceID                         INT           NOT NULL,
    StartDate                          SMALLDATETIME NOT NULL,
    EndDate                            SMALLDATETIME NOT NULL,
    AllowAllReschedule                 BIT
);

INSERT INTO #BelsavelPreblocks
SELECT Preblock.PreblockID
     , Preblock.Name
     , Preblock.Employee_ID
     , Preblock.Business_ID
     , Preblock.Resource_ID
     , CASE
           WHEN #WorkPeriods.[Start] >= Preblock.Start THEN #WorkPeriods.[Start]
           ELSE Preblock.Start
       END AS StartDate
     , CASE
           WHEN #WorkPeriods.[End] <= Preblock.[End] THEN #WorkPeriods.[End]
           ELSE Preblock.[End]
       END AS EndDate
     , Preblock.AllowAllReschedule
  FROM Preblock
       JOIN #WorkPeriods
          ON Preblock.Business_ID = #WorkPeriods.BusinessID
          AND Preblock.Employee_ID = #WorkPeriods.EmployeeID
          AND Preblock.Resource_ID = #WorkPeriods.ResourceID
          AND (Preblock.Start <= #WorkPeriods.[End]
              AND Preblock.[End] >= #WorkPeriods.[Start])
 WHERE PreblockType = 7
   AND Deleted_ID IS NULL
   AND (ExpireDate IS NULL OR ExpireDate > GETDATE());

SELECT *
  FROM #BelsavelPreblocks
 ORDER BY Name, StartDate;

IF OBJECT_ID('tempdb.dbo.#PreblockBookingModels') IS NOT NULL
BEGIN
DROP TABLE #PreblockBookingModels;
END

CREATE TABLE #PreblockBookingModels
(
    PreblockId  INT,
    TreatmentId INT,
    Duration    INT
);

IF OBJECT_ID('tempdb.dbo.#BelsavelPreblockIds') IS NOT NULL
BEGIN
DROP TABLE #BelsavelPreblockIds;
END

CREATE TABLE #BelsavelPreblockIds
(
    PreblockID INT NOT NULL PRIMARY KEY
);

INSERT INTO #BelsavelPreblockIds(PreblockID)
    (SELECT DISTINCT Id
       FROM #BelsavelPreblocks)

INSERT INTO #PreblockBookingModels
SELECT Preblock_ID
     , bmo.BookingModelID
     , bbo.Duration
  FROM lnkPreblockBookingCategory AS lnk
       JOIN bookingcategory bc
          ON bc.BookingCategoryGUID = lnk.BookingCategory_GUID
       JOIN BaseBookingObject AS bbo
          ON bbo.BookingCategory_GUID = lnk.BookingCategory_GUID
       JOIN BookingModelObject AS bmo
          ON bmo.BookingModelID = bbo.BaseBookingID
 WHERE Preblock_Id IN (SELECT PreblockID FROM #BelsavelPreblockIds)
   AND lnk.AllowItem = 1
   AND bc.DemandCustomer = 1
   AND (bmo.UseInCreateInWeb = 1
     OR bmo.UseInChangeInWeb = 1
     OR bmo.UseInCancelInWeb = 1
     )
   AND bmo.BookingModelID IN (SELECT * FROM #BookingModels);

CREATE TABLE #ExcludeCategories
(
    PreblockID        INT NOT NULL,
    bookingCategoryId UNIQUEIDENTIFIER,
    Description       VARCHAR(500)
);

INSERT INTO #ExcludeCategories
SELECT Preblock_ID AS PreblockID, BookingCategory_GUID, ''
  FROM lnkPreblockBookingCategory AS lnk
 WHERE Preblock_Id IN
       (SELECT PreblockID
          FROM #BelsavelPreblockIds)
   AND lnk.AllowItem = 0;

CREATE TABLE #IncludeCategories
(
    PreblockID  INT,
    categoryId  UNIQUEIDENTIFIER,
    Description VARCHAR(500)
);

INSERT INTO #IncludeCategories
SELECT t.PreblockID, BookingCategoryGUID, ''
  FROM BookingCategory
       CROSS JOIN
           (SELECT PreblockID
              FROM #ExcludeCategories
           ) AS t
 WHERE bookingcategory.DemandCustomer = 1
     EXCEPT
SELECT *
  FROM #ExcludeCategories;

INSERT INTO #PreblockBookingModels
SELECT PreblockID
     , bmo.BookingModelID
     , bbo.Duration
  FROM #IncludeCategories AS t
       JOIN BaseBookingObject AS bbo
          ON (t.categoryId = bbo.BookingCategory_GUID OR bbo.BookingCategory_GUID IS NULL)
       JOIN BookingModelObject AS bmo
          ON bbo.BaseBookingID = bmo.BookingModelID
 WHERE (bmo.UseInCreateInWeb = 1
     OR bmo.UseInChangeInWeb = 1
     OR bmo.UseInCancelInWeb = 1
     )
   AND bmo.BookingModelID IN
       (SELECT * FROM #BookingModels);

SELECT *
  FROM #PreblockBookingModels
ORDER BY PreblockId, TreatmentId;

(SELECT TOP 1 @EmployeeID AS EmployeeId
            , @BusinessID AS BusinessId
            , ConcurrentWebBookingsResource AS MaxConcurrentBookingsPerResource
            , ConcurrentWebBookingsProvider AS MaxConcurrentBookingsPerTimePeriod
   FROM EmployeeActor
  WHERE ActorID = @EmployeeID);

DROP TABLE #ResourcesWorkedOn;
DROP TABLE #BookingModels;
DROP TABLE #WorkPeriods;
DROP TABLE #BusyEmployeeTime;
DROP TABLE #BusyResourceTime;
DROP TABLE #BelsavelPreblocks;
DROP TABLE #BelsavelPreblockIds;
DROP TABLE #PreblockBookingModels;
DROP TABLE #ExcludeCategories;
DROP TABLE #IncludeCategories;";

            // Result sets must be read in exactly the order the SQL emits them. Reading one out of
            // turn maps rows onto the wrong type.
            using (var multi = _dbContext.QueryMultiple(sql, param))
            {
                var bookDays = new SortedDictionary<DateTime, AppointmentBookDay>();

                // Second read holds resource bookings for any employee. On that set, EmployeeID is
                // null unless the period belongs to this clinician.
                var bookedBookings = multi.Read<BookingItem>();
                var freePremiumBookings = multi.Read<BookingItem>();
                var preblocks = multi.Read<PreblockItem>();
                var preblockTreatments = multi.Read<PreblockTreatmentItem>().ToLookup(x => x.PreblockId);

                // ReadSingle requires exactly one row. It throws when the clinician id matches no
                // EmployeeActor row.
                var appointmentBook = multi.ReadSingle<AppointmentBook>();
                appointmentBook.DatabaseId = criteria.DatabaseId;

                // Days are created only from preblocks. A date with no web-bookable preblock does
                // not appear in the result.
                foreach (var preblock in preblocks)
                {
                    var date = preblock.StartDate.Date;
                    // A day's key is the preblock's start date, so a preblock running past
                    // midnight is filed under its start day only.
                    if (!bookDays.TryGetValue(preblock.StartDate.Date, out var bookDay))
                    {
                        bookDay = new AppointmentBookDay(date, appointmentBook);
                        bookDays.Add(date, bookDay);
                    }

                    // ResourceId is dereferenced with .Value. This relies on the SQL column being
                    // NOT NULL in the preblock result set.
                    if (!bookDay.Resources.TryGetValue(preblock.ResourceId.Value, out var resource))
                    {
                        resource = new AppointmentBookResource(preblock.ResourceId.Value, date);
                        bookDay.Resources.Add(resource.Id, resource);
                    }

                    // A lookup returns an empty sequence for a missing key, so a preblock with no
                    // allowed treatments gets an empty list rather than an error.
                    foreach (var preblockTreatment in preblockTreatments[preblock.Id])
                    {
                        preblock.Treatments.Add(new TreatmentItem()
                        {
                            Id = preblockTreatment.TreatmentId,
                            Duration = preblockTreatment.Duration
                        });
                    }

                    preblock.Treatments.OrderBy(t => t.Id);

                    resource.Preblocks.Add(preblock);
                }

                // Bookings on a day with no preblock are skipped. Those on a resource without a
                // preblock that day, or with no resource, go to OtherBookings. A booking that
                // appears in both busy sets is added twice.
                foreach (var booking in bookedBookings.Concat(freePremiumBookings))
                {
                    if (!bookDays.TryGetValue(booking.StartDate.Date, out var bookDay))
                    {
                        continue;
                    }

                    if (booking.ResourceId != null && bookDay.Resources.TryGetValue(booking.ResourceId.Value, out var resource))
                    {
                        resource.Bookings.Add(booking);
                    }
                    else
                    {
                        bookDay.OtherBookings.Add(booking);
                    }
                }

                // SortedDictionary yields the days in ascending date order.
                appointmentBook.Days.AddRange(bookDays.Values);

                return appointmentBook;
            }
        }
    }
}
