/*
 * Reads scheduling data for online booking from SQL Server through the inherited execute helpers.
 * One method sums, for each employee, counts and the highest row versions of bookings, preblocks
 * and work periods from about a day ago up to a given end date, so a caller can tell whose
 * timeslots have changed. Two methods compute free bookable slots for one employee at one
 * business. The legacy one calls a stored procedure, and the other builds a large T-SQL batch in
 * code. A last method flags the preblocks in a window as exported. The date-range methods reject
 * an end date that falls before the start date.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using DbExtensions;
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Adds no fields of its own. All database access goes through the inherited ExecuteQuery and
    /// ExecuteNonQuery helpers.
    /// </summary>
    public class FreeBookingDAC : BaseDAC
    {
        /// <summary>
        /// Passes the connection string straight to the base class, whose execute helpers use it.
        /// </summary>
        public FreeBookingDAC(ConnectionString connectionString) : base(connectionString) { }

        /// <summary>
        /// Runs TimeslotsUpdatedQuery and turns each per-employee row into a ClinicianSyncValues.
        /// When the query yields no rows it returns null rather than an empty collection, so
        /// callers must check for null.
        /// </summary>
        public ClinicianSyncValueCollection GetClinicianSyncValues(byte[] pHighestRowVersion, DateTime syncTo)
        {
            // @StartDate is fixed at the current local time minus one day, so only items from
            // roughly yesterday onwards are counted, and syncTo sets the upper bound.
            // pHighestRowVersion filters only the booking branch of the query.
            var pars = new List<SqlParameter>
            {
                new SqlParameter("@RowVersion", pHighestRowVersion),
                new SqlParameter("@StartDate", DateTime.Now.AddDays(-1)),
                new SqlParameter("@EndDate", syncTo),
            };

            var queryResult = ExecuteQuery(TimeslotsUpdatedQuery, pars, CommandType.Text);

            if (queryResult.Tables[0].Rows.Count == 0)
            {
                // No rows means that no employee had a booking, preblock or work period inside the
                // window.
                return null;
            }

            var retVal = new List<ClinicianSyncValues>();
            foreach (DataRow dr in queryResult.Tables[0].Rows)
            {
                // Columns are read by position: 0 is the summed count, 1 the highest row version
                // and 2 the employee ID. NULLs become 0, an empty array and -1 in turn. Column 1
                // is NULL only when every branch for that employee produced no timestamp, because
                // MAX ignores NULLs.
                var csyncValues = new ClinicianSyncValues
                {
                    WorkPeriodCount = dr[0] == DBNull.Value ? 0 : (int)(dr[0]),
                    HighestTimeStamp = dr[1] == DBNull.Value ? new byte[0] : (dr[1] as byte[]),
                    ID = dr[2] == DBNull.Value ? -1 : (int)(dr[2])
                };

                retVal.Add(csyncValues);
            }

            // The rows are gathered in a list first and handed over as one array in a single
            // AddValues call.
            var syncValueCollection = new ClinicianSyncValueCollection();
            syncValueCollection.AddValues(retVal.ToArray());

            return syncValueCollection;
        }

        /// <summary>
        /// This calls the stored procedure SearchFreeWorkPeriodsBELSAVEL. Week days are always sent, as
        /// an empty string when none are given. Treatment IDs are sent only when at least one
        /// exists.
        /// </summary>
        public DataSet GetFreeWorkPeriodsLegacy(DateTime startDate, DateTime endDate, int businessID, int employeeID, List<int> weekDays = null, List<int> treatmentsIDs = null)
        {
            // Equal dates are allowed, and only an end strictly before the start throws.
            if (endDate < startDate)
            {
                throw new InvalidOperationException("The startDate must be less than or equal to endDate.");
            }

            var param = new List<SqlParameter>
            {
                new SqlParameter("@StartDate", startDate),
                new SqlParameter("@EndDate", endDate),
                new SqlParameter("@BusinessID", businessID),
                new SqlParameter("@EmployeeID", employeeID)
            };

            // For weekDays [1, 3, 5] the procedure receives the text "1,3,5".
            string weekdays = weekDays?.Count > 0 ? string.Join(",", weekDays) : "";
            param.Add(new SqlParameter("@Weekdays", weekdays));

            // For treatment IDs [12, 40] the parameter carries "12,40". With no IDs,
            // @BookingModelIDs is left out of the call entirely.
            if (treatmentsIDs?.Count > 0)
            {
                string args = string.Join(",", treatmentsIDs);
                param.Add(new SqlParameter("@BookingModelIDs", args));
            }

            var tmp = ExecuteQuery("SearchFreeWorkPeriodsBELSAVEL", param, CommandType.StoredProcedure);
            // Names the first result table "FreeTimes" so callers can look it up by name.
            // GetFreeWorkPeriods names its table the same way.
            tmp.Tables[0].TableName = "FreeTimes";
            return tmp;
        }

        public DataSet GetFreeWorkPeriods(DateTime startDate, DateTime endDate, int businessID, int employeeID, List<int> weekdays = null, List<int> treatmentsIds = null)
        {
            // This check throws ArgumentException, while the other date checks in this class throw
            // InvalidOperationException.
            if (startDate > endDate)
            {
                throw new ArgumentException("@StartDate must be less than or equal to @EndDate");
            }                        

            // Builds one T-SQL batch inside BEGIN...END. Its first part fills the table variable
            // @BookingModels with the booking model IDs allowed in this search. Everything
            // appended afterwards is the same whichever branch filled that set.
            var query = new SqlBuilder(@"
BEGIN 
    DECLARE @BookingModels TABLE
                                (
                                 BookingModel_ID INT
                                );");

            if (treatmentsIds?.Count > 0)
            {
                // Each ID becomes its own row of a multi-row VALUES list. For [3, 8, 15] the join
                // gives "3),(8),(15", so the text reads VALUES (3),(8),(15);. The IDs are written
                // into the SQL text itself rather than passed as parameters.
                query._(@"
    INSERT INTO @BookingModels
    VALUES (").
            _(string.Join("),(", treatmentsIds)).
            _(@");");
            }
            else
            {
                // Without explicit IDs, the batch looks up a booking model list in RegSetting. The
                // WHERE clause matches an employee-and-business row, a business-wide row with no
                // employee, or a row for the business's enterprise. SQL Server sorts NULLs last
                // under DESC, so ORDER BY Employee_ID DESC, Business_ID DESC makes TOP (1) prefer
                // the employee row, then the business row, then the enterprise row. If no list is
                // found or its value is below 1, every model usable on the web is allowed;
                // otherwise only the list's members.
                query._(@"
    --No booking models are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.       
    --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check)                         
    DECLARE @EnterPriseID INT= (
                                SELECT Enterprise_ID
                                FROM BusinessActor
                                WHERE ActorID = @BusinessID
                                        AND Enterprise_ID IS NOT NULL); 
    --Get the booking models from the settings. The SettingID for the internettimebooking lists is 376       
    DECLARE @bookingModelListID INT = (SELECT TOP (1) SettingValue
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
        INSERT INTO @BookingModels
                SELECT DISTINCT
                        BookingModelID
                FROM BookingModelObject --> view BookingModel replaced by table BookingModelObject
                WHERE UseInCreateInWeb = 1
                        OR UseInCancelInWeb = 1
                        OR UseInChangeInWeb = 1;
    ELSE
        INSERT INTO @BookingModels
                SELECT DISTINCT
                        BookingModel_ID
                FROM lnkBookingModelList
                WHERE BookingModelList_ID = @bookingModelListID;");
            }

            // The shared tail first collects the employee's busy bookings that overlap the window
            // on resources linked to the employee, then derives free gaps per resource. Example:
            // window 08:00–17:00, with bookings 09:00–10:00 and 11:00–12:00 on one resource. Each
            // booking end that no other booking covers starts a gap running to the next booking
            // start. That gives 10:00–11:00, and 12:00 with a NULL end, which the UPDATE turns
            // into 12:00–17:00. A later insert adds 08:00–09:00, from the window start to the
            // first booking. Resources without bookings get the whole window, and zero-length gaps
            // are deleted.
            query._(@"
    -- SELECT '' as 'Booking Models', * FROM @BookingModels;
    --DECLARE @BookingModelsWatch nvarchar(max) = (SELECT * FROM @BookingModels FOR JSON AUTO);
    
	/* -- migth be removed, because of delaing with it in SearchBookings
    DECLARE @BookingPeriod TABLE
                                (
                                 PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME, Employee_ID INT
                                ); 
   
      --Find all periods for the employee.          
    INSERT INTO @BookingPeriod(PeriodStart, PeriodEnd, Employee_ID)
    (
    SELECT CASE
               WHEN Period.PeriodStart > @StartDate
               THEN PeriodStart
               ELSE @StartDate
           END,
           CASE
               WHEN Period.PeriodEnd < @EndDate
               THEN PeriodEnd
               ELSE @EndDate
           END, @EmployeeID
    FROM dbo.Period
         INNER JOIN dbo.BookingObject ON dbo.Period.Booking_ID = dbo.BookingObject.BookingID
         INNER JOIN dbo.BaseBookingObject ON dbo.Period.Booking_ID = dbo.BaseBookingObject.BaseBookingID
    WHERE period.Employee_ID = @EmployeeID
          AND BookingObject.STATUS = 1
          AND BaseBookingObject.Busy = 1
          AND (Period.PeriodStart BETWEEN @StartDate AND @EndDate 
              --)) 
               OR Period.PeriodEnd BETWEEN @StartDate AND @EndDate
              ));
    -- SELECT '' as BookingPeriod, * FROM @BookingPeriod;
    --DECLARE @BookingPeriodWatch nvarchar(max) = (SELECT * FROM @BookingPeriod FOR JSON AUTO);
	*/

    DECLARE @SearchBookings TABLE
                                 (
                                  PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME, Resource_ID INT, Uniqueifier INT NOT NULL IDENTITY(1, 1), Booking_ID INT
                                  UNIQUE CLUSTERED(Resource_ID, PeriodStart, PeriodEnd, Uniqueifier)
                                 ); 
   
      --List all bookings for the employee during the time period         
    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID, Booking_ID)
    (
    --SELECT Booking.Start AS PeriodStart, Booking.[End] AS PeriodEnd, Booking.Resource_ID AS Resource_ID, Booking.BookingID -- original select, replaced by info from Period table below
	SELECT Period.PeriodStart AS PeriodStart, Period.PeriodEnd AS PeriodEnd, BookingObject.Resource_ID AS Resource_ID, BookingObject.BookingID
    FROM BookingObject --> view Booking replaced by tables BookingObject and BaseBookingObject
		JOIN BaseBookingObject ON BaseBookingObject.BaseBookingID = BookingObject.BookingID
		JOIN Period on Period.Booking_ID = BookingObject.BookingID and Period.Pride in (1, 4, 5) and Period.Employee_ID = @EmployeeID -- more pride for booking can be defined as pride 3 or 4
    WHERE BookingObject.Resource_ID IN(
          SELECT Resource_ID
          FROM lnkEmployeeResource
          WHERE Employee_ID = @EmployeeID)
          AND BookingObject.STATUS = 1
          AND BaseBookingObject.Busy = 1
          AND BookingObject.Start <= @EndDate
          AND BookingObject.[End] > @StartDate);
		  /* -- this part might be obsolete, because of ExcludeCategories query
    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID)
    (
    SELECT bookingPeriod.PeriodStart, bookingPeriod.PeriodEnd, lnk.Resource_ID
    FROM @BookingPeriod AS bookingPeriod
         JOIN lnkEmployeeResource AS lnk ON lnk.Employee_ID = bookingPeriod.Employee_ID);
		 */
    -- SELECT '' as SearchBookings, * FROM @SearchBookings ORDER BY Uniqueifier;
    --DECLARE @SearchBookingsWatch nvarchar(max) = (SELECT * FROM @SearchBookings FOR JSON AUTO);

    DECLARE @FreeResourceTime TABLE
                                   (
                                    Resource_ID INT, StartDate SMALLDATETIME, EndDate SMALLDATETIME, Uniqueifier INT NOT NULL IDENTITY(1, 1), UNIQUE
                                    CLUSTERED(Resource_ID, StartDate, EndDate, Uniqueifier)
                                   ); 
   
      --Find all available times on the resources          
    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)
    (
    SELECT theStart.Resource_ID, theStart.PeriodEnd AS StartDate,
    (
    SELECT MIN(theEnd.PeriodStart)
    FROM @SearchBookings AS theEnd
    WHERE theEnd.Resource_ID = theStart.Resource_ID
          AND theEnd.PeriodStart > theStart.PeriodEnd) AS EndDate
    FROM @SearchBookings AS theStart
    WHERE NOT EXISTS(
    SELECT *
    FROM @SearchBookings AS After
    WHERE theStart.Resource_ID = After.Resource_ID
          AND After.PeriodStart <= theStart.PeriodEnd
          AND After.PeriodEnd > theStart.PeriodEnd)
    UNION
    SELECT Resource_ID, @StartDate, MIN(PeriodStart)
    FROM @SearchBookings
    GROUP BY Resource_ID
    HAVING @StartDate >= MIN(PeriodStart));

    UPDATE @FreeResourceTime
      SET EndDate = @EndDate
    WHERE EndDate IS NULL;

    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)
           SELECT Resource_ID, @StartDate AS StartDate, MIN(bookings.PeriodStart) AS EndDate
           FROM @SearchBookings AS bookings
           GROUP BY Resource_ID;

    INSERT INTO @FreeResourceTime(Resource_ID, StartDate, EndDate)
           SELECT Resource_ID, @StartDate AS StartDate, @EndDate AS EndDate
           FROM lnkEmployeeResource AS lnk
           WHERE lnk.Employee_ID = @EmployeeID
                 AND NOT EXISTS(
                 SELECT 1
                 FROM @SearchBookings
                 WHERE(PeriodStart >= @StartDate
                       OR PeriodEnd <= @EndDate
                      )
                      AND Resource_ID = lnk.Resource_ID)
           GROUP BY Resource_ID;

    DELETE FROM @FreeResourceTime
    WHERE StartDate = EndDate;

    -- SELECT '' as FreeResourceTime, * FROM @FreeResourceTime;
    --DECLARE @FreeResourceTimeWatch nvarchar(max) = (SELECT * FROM @FreeResourceTime FOR JSON AUTO);

    DECLARE @WorkPeriods TABLE
                              (
                               Employee_ID INT, Business_ID INT, Resource_ID INT, PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME
                              ); 
   
      --Merge all working hours      
    INSERT INTO @WorkPeriods(Employee_ID, Business_ID, Resource_ID, PeriodStart, PeriodEnd)
           SELECT DISTINCT
                  Employee_ID, Business_ID, Resource_ID, PeriodStart, PeriodEnd
           FROM WorkPeriod
           WHERE Employee_ID = @EmployeeID
                 AND Business_ID = @BusinessID
                 AND Resource_ID IN(
                 SELECT Resource_ID
                 FROM @FreeResourceTime)
                 AND (PeriodStart BETWEEN @StartDate AND @EndDate
                      OR PeriodEnd BETWEEN @StartDate AND @EndDate
                      OR @StartDate BETWEEN PeriodStart AND PeriodEnd
                      OR @EndDate BETWEEN PeriodStart AND PeriodEnd
                     )
                 AND Status = 1;
    -- SELECT '' as WorkPeriods, * FROM @WorkPeriods;
    --DECLARE @WorkPeriodsWatch nvarchar(max) = (SELECT * FROM @WorkPeriods FOR JSON AUTO);

    DECLARE @FreeEmployeeTimeInWP TABLE
                                       (
                                        Employee_ID INT, Business_ID INT, Resource_ID INT, StartDate SMALLDATETIME, EndDate SMALLDATETIME
                                       ); 
   
      --Remove all free employee time that is not during working hour.
      --There will be multiple rows in the case where an employee works on multiple resources              
    INSERT INTO @FreeEmployeeTimeInWP(Employee_ID, Business_ID, Resource_ID, StartDate, EndDate)
    ( 
      --WP completely in FT         
 
    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, WP.PeriodStart, WP.PeriodEnd
    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP
    WHERE FET.Resource_ID = WP.Resource_ID
          AND WP.PeriodStart BETWEEN FET.StartDate AND FET.EndDate
          AND WP.PeriodEnd BETWEEN FET.StartDate AND FET.EndDate
    UNION 
      --FT completely in WP         
 
    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, FET.StartDate, FET.EndDate
    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP
    WHERE FET.Resource_ID = WP.Resource_ID
          AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd
          AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd
    UNION 
      --FT end of WP         
 
    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, FET.StartDate, WP.PeriodEnd AS EndDate
    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP
    WHERE FET.Resource_ID = WP.Resource_ID
          AND FET.StartDate BETWEEN WP.PeriodStart AND WP.PeriodEnd
          AND FET.EndDate > WP.PeriodEnd
          AND FET.StartDate <> WP.PeriodEnd
    UNION 
       --FT begining of WP         
    SELECT WP.Employee_ID, WP.Business_ID, WP.Resource_ID, WP.PeriodStart AS StartDate, FET.EndDate
    FROM @FreeResourceTime AS FET, @WorkPeriods AS WP
    WHERE FET.Resource_ID = WP.Resource_ID
          AND FET.EndDate BETWEEN WP.PeriodStart AND WP.PeriodEnd
          AND FET.StartDate < WP.PeriodStart
          AND FET.EndDate <> WP.PeriodStart);
          
    -- SELECT '' as FreeEmployeeTimeInWP, * FROM @FreeEmployeeTimeInWP;
    --DECLARE @FreeEmployeeTimeInWPWatch nvarchar(max) = (SELECT * FROM @FreeEmployeeTimeInWP FOR JSON AUTO);

    DECLARE @BELSAVELTimeSlots TABLE
                               (
                                EmployeeID INT, BusinessID INT, ResourceID INT, PreblockID INT, PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME,
                                AllowAllReschedule BIT
                               );
    INSERT INTO @BELSAVELTimeSlots(EmployeeID, BusinessID, ResourceID, PreblockID, PeriodStart, PeriodEnd, AllowAllReschedule)
    (
    SELECT a.Employee_ID, a.Business_ID, a.Resource_ID, p.PreblockID,
                                                          CASE
                                                              WHEN a.StartDate >= p.Start
                                                              THEN a.StartDate
                                                              ELSE p.Start
                                                          END AS TimeSlotStart,
                                                                 CASE
                                                                     WHEN a.EndDate <= p.[End]
                                                                     THEN a.EndDate
                                                                     ELSE p.[End]
                                                                 END AS TimeSlotEnd, p.AllowAllReschedule
    FROM @FreeEmployeeTimeInWP AS a
         INNER JOIN Preblock AS p ON a.Business_ID = p.Business_ID
                                     AND a.Employee_ID = p.Employee_ID
                                     AND a.Resource_ID = p.Resource_ID
    WHERE(a.StartDate BETWEEN p.Start AND p.[End]
          OR a.EndDate BETWEEN p.Start AND p.[End]
          OR p.Start BETWEEN a.EndDate AND a.StartDate
          OR p.[End] BETWEEN a.StartDate AND a.EndDate
         )
         AND p.PreblockType = 7
         AND p.Deleted_ID IS NULL
         AND (p.ExpireDate IS NULL OR p.ExpireDate > GETDATE()));    
    
    -- SELECT '' as FreeBELSAVELTimeSlots, * FROM @BELSAVELTimeSlots;
    --DECLARE @BELSAVELTimeSlotsWatch nvarchar(max) = (SELECT * FROM @BELSAVELTimeSlots FOR JSON AUTO);

    DECLARE @PreblockBookingModels TABLE
                                        (
                                         PreblockModelId INT, BookingModelId INT, Duration INT
                                        );
    INSERT INTO @PreblockBookingModels
           SELECT Preblock_ID, bmo.BookingModelID, bbo.Duration
           FROM lnkPreblockBookingCategory AS lnk
                --JOIN bookingmodel AS bmo ON bmo.BookingCategory_GUID = lnk.BookingCategory_GUID --> view BookingModel replace by tables BaseBookingObject and BookingModelObject
                JOIN bookingcategory bc ON bc.BookingCategoryGUID = lnk.BookingCategory_GUID
				JOIN BaseBookingObject AS bbo ON bbo.BookingCategory_GUID = lnk.BookingCategory_GUID
				JOIN BookingModelObject AS bmo ON bmo.BookingModelID = bbo.BaseBookingID
           WHERE Preblock_Id IN(
                 SELECT DISTINCT
                        Preblockid
                 FROM @BELSAVELTimeSlots)
                 AND lnk.AllowItem = 1
                 AND bc.DemandCustomer = 1
                 AND (bmo.UseInCreateInWeb = 1
                      OR bmo.UseInChangeInWeb = 1
                      OR bmo.UseInCancelInWeb = 1
)                   AND bmo.BookingModelID IN (                     SELECT * FROM @BookingModels );    


    DECLARE @excludeCategories TABLE (preblockId INT, bookingCategoryId UNIQUEIDENTIFIER);
    
    INSERT INTO @excludeCategories
           SELECT Preblock_ID, BookingCategory_GUID
           FROM lnkPreblockBookingCategory AS lnk
           WHERE Preblock_Id IN(
                 SELECT DISTINCT
                        PreblockID
                 FROM @BELSAVELTimeSlots)
                 AND lnk.AllowItem = 0;
    -- SELECT '' as excludeCategories, * FROM @excludeCategories;
    --DECLARE @excludeCategoriesWatch nvarchar(max) = (SELECT * FROM @excludeCategories FOR JSON AUTO);
    
    DECLARE @includeCategories TABLE
                       (
                        preblockId INT, categoryId UNIQUEIDENTIFIER
                       );
    INSERT INTO @includeCategories
           SELECT t.preblockId, BookingCategoryGUID
           FROM BookingCategory
                CROSS JOIN
                (
                SELECT DISTINCT
                       preblockId
                FROM @excludeCategories) AS t
           WHERE bookingcategory.DemandCustomer = 1
           EXCEPT
           SELECT *
           FROM @excludeCategories;
    -- SELECT '' as IncludeCategories, * FROM @includeCategories;
    --DECLARE @includeCategoriesWatch nvarchar(max) = (SELECT * FROM @includeCategories FOR JSON AUTO);
    

    INSERT INTO @PreblockBookingModels
		   SELECT preblockId, bmo.BookingModelID, bbo.Duration
           FROM @includeCategories AS t
                --JOIN BookingModel AS bm ON (t.categoryId = bm.BookingCategory_GUID OR bm.BookingCategory_GUID IS NULL) --> view BookingModel replaced by tables BaseBookingObject and BokingModelObject
				JOIN BaseBookingObject AS bbo ON (t.categoryId = bbo.BookingCategory_GUID OR bbo.BookingCategory_GUID IS NULL) 
				JOIN BookingModelObject AS bmo ON bmo.BookingModelID = bbo.BaseBookingID
           WHERE(bmo.UseInCreateInWeb = 1
                 OR bmo.UseInChangeInWeb = 1
                 OR bmo.UseInCancelInWeb = 1
                )
                AND bmo.BookingModelID IN(
                SELECT *
                FROM @BookingModels);
    -- SELECT '' as PreblockBookingModels, * FROM @PreblockBookingModels;
    --DECLARE @PreblockBookingModelsWatch nvarchar(max) = (SELECT * FROM @PreblockBookingModels FOR JSON AUTO);
    

    SELECT DISTINCT 
            --'' as FinalResults,
           EmployeeID
         , BusinessID
         , ResourceID
         , PeriodStart
         , PeriodEnd
         , BookingModelId
         , belsavel.AllowAllReschedule
         -- , Duration As BookingModelDuration
         -- , DATEDIFF(minute, PeriodStart, PeriodEnd) As AvailableTime-- last 2 columns are only for dev info
    FROM @BELSAVELTimeSlots AS belsavel
         JOIN @PreblockBookingModels AS pre ON pre.PreblockModelId = belsavel.PreblockID
    WHERE pre.Duration <= DATEDIFF(minute, PeriodStart, PeriodEnd) -- remove timeslots that are shorter than booking model duration
  END
");

            // This runs before any parameter is built or SQL is sent, so a bad range never reaches
            // the database.
            if (endDate < startDate)
            {
                throw new InvalidOperationException("The startDate must be less than or equal to endDate.");
            }

            // Binds the four names the batch reads. Any treatment IDs are already part of the
            // text.
            var param = new List<SqlParameter>
            {
                CreateSqlParameter("@StartDate", startDate),
                CreateSqlParameter("@EndDate", endDate),
                CreateSqlParameter("@BusinessID", businessID),
                CreateSqlParameter("@EmployeeID", employeeID),                
            };

            // The batch then keeps only the parts of each gap that fall inside the employee's
            // active work periods at this business, checking four overlap cases. The resulting
            // pieces are clipped to overlapping preblocks of type 7 that are neither deleted nor
            // expired, taking the later start and the earlier end. Each preblock is then paired
            // with its allowed web booking models, and a row survives only if the model's Duration
            // in minutes fits the slot. A 09:00–09:45 slot keeps a 30-minute model and drops a
            // 60-minute one.
            var tmp = ExecuteQuery(query.ToString(), param, CommandType.Text);
            // Allowed models per preblock come from two sources. The first is categories linked
            // with AllowItem = 1 that demand a customer. The second applies to preblocks that
            // exclude some categories: every customer-demanding category except the excluded ones,
            // plus models with no category. Both sources are limited to @BookingModels. The final
            // DISTINCT rows carry employee, business, resource, slot start and end, booking model
            // and AllowAllReschedule.
            tmp.Tables[0].TableName = "FreeTimes";
            return tmp;
        }

        /// <summary>
        /// Flags the preblocks of one employee at one business that lie wholly inside the window,
        /// starting at or after startDate and ending at or before endDate. The value from
        /// ExecuteNonQuery is returned unchanged.
        /// </summary>
        internal int SetExported(DateTime startDate, DateTime endDate, int businessID, int employeeID)
        {
            if (endDate < startDate)
            {
                throw new InvalidOperationException("The startDate must be less than or equal to endDate.");
            }

            var param = new List<SqlParameter>
            {
                new SqlParameter("@StartDate", startDate),
                new SqlParameter("@EndDate", endDate),
                new SqlParameter("@BusinessID", businessID),
                new SqlParameter("@EmployeeID", employeeID)
            };

            // Only rows still at Exported = 0 are updated, so repeating the call over the same
            // window changes nothing further.
            return this.ExecuteNonQuery("UPDATE [PreBlock] SET [Exported] = 1 WHERE [Start]>=@StartDate AND [End]<=@EndDate AND [Business_ID] = @BusinessID AND [Employee_ID] = @EmployeeID AND [Exported] = 0", param, CommandType.Text);
        }

        #region Query
        const string TimeslotsUpdatedQuery =
           @"SELECT SUM(WP_Count) AS WPCount,
                  MAX(TS) AS TS,
                  EmployeeID
           FROM
           (
               SELECT 0 AS WP_Count,
                      MAX(BBO.TS_Booking) AS TS,
                      BO.RespEmployee_ID AS EmployeeID
               FROM BaseBookingObject BBO
                   INNER JOIN BookingObject BO ON BBO.BaseBookingID = BO.BookingID AND BO.[Start] >= @StartDate AND BO.[End] <= @EndDate 
               WHERE BBO.TS_Booking > @RowVersion
               GROUP BY BO.RespEmployee_ID
               UNION  
               SELECT COUNT(TS_Preblock) AS WP_Count,
                      MAX(TS_Preblock) AS TS,
                      Employee_ID AS EmployeeID
               FROM Preblock
               WHERE [Start] >= @StartDate AND [End] <= @EndDate
               GROUP BY Employee_ID
               UNION  
               SELECT COUNT(TS_WorkPeriod) AS WP_Count,
                      MAX(TS_WorkPeriod) AS TS,
                      Employee_ID AS EmployeeID
               FROM [WorkPeriod]
               WHERE [PeriodStart] >= @StartDate AND [PeriodEnd] <= @EndDate
               GROUP BY Employee_ID
               UNION  
           	SELECT COUNT(*) AS WP_Count,
           		   NULL AS TS,
           		   BO.RespEmployee_ID AS EmployeeID
           	FROM dbo.BookingObject BO
           	WHERE [BO].[Start] >= @StartDate AND [End] <= @EndDate
           	GROUP BY BO.RespEmployee_ID
           	) AS ChangedEmployees
           GROUP BY EmployeeID
           OPTION (MAXDOP 1)"; 
        #endregion
    }
}
