/*
 * Builds stored procedure definitions for a versioned database schema. Each public method returns
 * an SP object that pairs a procedure name and an application version and build range with the
 * full CREATE PROCEDURE text. Each method constructs the SP with the same name and bounds as its
 * OpusDB attribute, fills CommandLine and returns it; the attribute also carries a number that the
 * constructor does not take. Every method except SearchFreeWorkPeriodsBELSAVEL2566 builds its text
 * in the class field _commandLine, which it resets on its first assignment, so after a call the
 * field holds that call's text. SelectEmployeeList and SelectHealthField each have two
 * definitions, and their ranges meet at build 1112 and at build 1230. In
 * SearchFreeWorkPeriodsBELSAVEL, TOP (1) with ORDER BY Employee_ID DESC, Business_ID DESC puts
 * rows that have an Employee_ID before rows without one, and then rows with a Business_ID before
 * rows without, because SQL Server sorts NULLs lowest.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {

		#region SearchFreeWorkPeriodsBELSAVEL

		/// <summary>
		/// The attribute and the SP constructor carry the same name and version bounds, and they
		/// have to be kept equal when a new revision of this procedure is added.
		/// </summary>
		[OpusDB("SearchFreeWorkPeriodsBELSAVEL", 6501, OpusAppVer.Opus71, 2515, OPUS.Main.OpusBuild.General, 
			OpusAppVer.Opus71, 2566)]
		public SP SearchFreeWorkPeriodsBELSAVEL2566()
		{ 

			// The description text is the only non-empty one in this file. The other procedures
			// pass "".
			SP _theSP = new SP("SearchFreeWorkPeriodsBELSAVEL", OpusAppVer.Opus71, 2515, 
				"Stored procedure used by the internet timebook to retrieve free timeslots", 
				OpusAppVer.Opus71, 2566);

			// The procedure narrows the result in stages: the booking models allowed for online
			// booking, then the employee's busy periods and bookings per resource, then the gaps
			// between them, then the gaps that fall inside working hours, then those parts that
			// overlap a preblock of type 7, and finally one row for each slot and each booking
			// model that the preblock allows.
			string _commandLine = @"CREATE PROCEDURE [dbo].[SearchFreeWorkPeriodsBELSAVEL] (@StartDate        DATETIME, 
                                                   @EndDate         DATETIME, 
                                                   @Weekdays        VARCHAR(MAX), 
                                                   @EmployeeID      INT, 
                                                   @BusinessID      INT, 
                                                   @BookingModelIDs VARCHAR(MAX) = NULL) 
AS 
 
  BEGIN 
          IF @StartDate > @EndDate
        BEGIN
            RAISERROR('@StartDate must be less than or equal to @EndDate', 11, 1);
    END; 
   
      --By determining which bookingmodel filter applies      
    DECLARE @BookingModels TABLE
                                (
                                 BookingModel_ID INT
                                ); 
   
      --If no bookingmodels are specified, retrieve the bookingmodellists for the Employees, businesses and enterprises.       
      --Otherwise use the specified bookingmodels      
    IF @BookingModelIDs IS NULL
        BEGIN 
            --Determine which enterprises (if any) the specified business´s are members of (needed for the settings check)                         
            DECLARE @EnterPriseID INT= (
                                       SELECT Enterprise_ID
                                       FROM BusinessActor
                                       WHERE ActorID = @BusinessID
                                             AND Enterprise_ID IS NOT NULL); 
            --Get the bookingmodels from the settings. The SettingID for the internettimebooking lists is 376       
            DECLARE @bookingModelListID INT= (
                                             SELECT TOP (1) SettingValue
                                             FROM RegSetting
                                             WHERE Setting_ID = 376
                                                   AND (Employee_ID = @EmployeeID
                                                        AND Business_ID = @BusinessID
                                                        OR Business_ID = @BusinessID
                                                           AND Employee_ID IS NULL
                                                        OR Enterprise_ID = @EnterPriseID
                                                       )
                                             ORDER BY Employee_ID DESC, Business_ID DESC);
            IF @bookingModelListID IS NULL
               OR @bookingModelListID < 1
                BEGIN
                    INSERT INTO @BookingModels
                           SELECT DISTINCT
                                  BookingModelID
                           FROM BookingModel
                           WHERE UseInCreateInWeb = 1
                                 OR UseInCancelInWeb = 1
                                 OR UseInChangeInWeb = 1;
            END;
                ELSE
                BEGIN
                    INSERT INTO @BookingModels
                           SELECT DISTINCT
                                  BookingModel_ID
                           FROM lnkBookingModelList
                           WHERE BookingModelList_ID = @bookingModelListID;
            END;
    END;
        ELSE
        BEGIN
            INSERT INTO @BookingModels
                   SELECT *
                   FROM Getarraylist(@BookingModelIDs);
    END;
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
               OR @StartDate BETWEEN Period.PeriodStart AND Period.PeriodEnd
              ));
    DECLARE @SearchBookings TABLE
                                 (
                                  PeriodStart SMALLDATETIME, PeriodEnd SMALLDATETIME, Resource_ID INT, Uniqueifier INT NOT NULL IDENTITY(1, 1),
                                  UNIQUE CLUSTERED(Resource_ID, PeriodStart, PeriodEnd, Uniqueifier)
                                 ); 
   
      --List all bookings for the employee during the time period         
    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID)
    (
    SELECT CASE WHEN Booking.Start > @StartDate THEN Booking.Start ELSE @StartDate END AS PeriodStart, Booking.[End] AS PeriodEnd, Booking.Resource_ID AS Resource_ID
    FROM Booking
    WHERE Booking.Resource_ID IN(
          SELECT Resource_ID
          FROM lnkEmployeeResource
          WHERE Employee_ID = @EmployeeID)
          AND Booking.STATUS = 1
          AND Booking.Busy = 1
          AND Booking.Start <= @EndDate AND Booking.[End] > @StartDate);
    INSERT INTO @SearchBookings(PeriodStart, PeriodEnd, Resource_ID)
    (
    SELECT bookingPeriod.PeriodStart, bookingPeriod.PeriodEnd, lnk.Resource_ID
    FROM @BookingPeriod AS bookingPeriod
         JOIN lnkEmployeeResource AS lnk ON lnk.Employee_ID = bookingPeriod.Employee_ID);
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
         AND p.Deleted_ID IS NULL);
    
    DECLARE @PreblockBookingModels TABLE
                                        (
                                         PreblockModelId INT, BookingModelId INT
                                        );
    INSERT INTO @PreblockBookingModels
           SELECT Preblock_ID, bm.BookingModelID
           FROM lnkPreblockBookingCategory AS lnk
                JOIN bookingmodel AS bm ON bm.BookingCategory_GUID = lnk.BookingCategory_GUID
                JOIN bookingcategory bc ON bc.BookingCategoryGUID = lnk.BookingCategory_GUID
           WHERE Preblock_Id IN(
                 SELECT DISTINCT
                        Preblockid
                 FROM @BELSAVELTimeSlots)
                 AND lnk.AllowItem = 1
                 AND bc.DemandCustomer = 1
                 AND (bm.UseInCreateInWeb = 1
                      OR bm.UseInChangeInWeb = 1
                      OR bm.UseInCancelInWeb = 1
)	                AND bm.BookingModelID IN (                     SELECT * FROM @BookingModels );    
    DECLARE @excludeCategories TABLE (preblockId INT, bookingCategoryId UNIQUEIDENTIFIER);
    
    INSERT INTO @excludeCategories
           SELECT Preblock_ID, BookingCategory_GUID
           FROM lnkPreblockBookingCategory AS lnk
           WHERE Preblock_Id IN(
                 SELECT DISTINCT
                        PreblockID
                 FROM @BELSAVELTimeSlots)
                 AND lnk.AllowItem = 0;
    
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

    INSERT INTO @PreblockBookingModels
           SELECT preblockId, bm.BookingModelID
           FROM @includeCategories AS t
                JOIN BookingModel AS bm ON (t.categoryId = bm.BookingCategory_GUID OR bm.BookingCategory_GUID IS NULL)
           WHERE(bm.UseInCreateInWeb = 1
                 OR bm.UseInChangeInWeb = 1
                 OR bm.UseInCancelInWeb = 1
                )
                AND bm.BookingModelID IN(
                SELECT *
                FROM @BookingModels);
    
    SELECT DISTINCT
           EmployeeID, BusinessID, ResourceID, PeriodStart, PeriodEnd, BookingModelId, belsavel.AllowAllReschedule
    FROM @BELSAVELTimeSlots AS belsavel
         JOIN @PreblockBookingModels AS pre ON pre.PreblockModelId = belsavel.PreblockID;
  END";

			// CommandLine holds the complete CREATE PROCEDURE text. The upgrade tool runs it as
			// given, so the procedure name inside the text must match the name passed to SP.
			_theSP.CommandLine = _commandLine;

			// The free-time stage pairs each booking end that no other booking on the same
			// resource covers with the next booking start. For example, take bookings 09:00–10:00
			// and 11:00–12:00 on one resource and a range of 08:00–17:00. The gaps 10:00–11:00 and
			// 12:00–NULL come out, the NULL is replaced by 17:00, and 08:00–09:00 is added from
			// the earliest start. A booking that starts exactly at 08:00 would add 08:00–08:00,
			// which the delete of equal start and end removes.
			return _theSP;	

		}

		#endregion SearchFreeWorkPeriodsBELSAVEL

        

		#region SelectEmployeeByID_60

		/// <summary>
		/// This definition applies from 1125 up to 1150 of Opus60.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1125, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1150)]
		public SP SelectEmployeeByID1150()
		{ 

			// The constructor takes the same name and bounds as the attribute but not its second
			// argument, 490; the fourth argument is the description.
			SP _theSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1125, "", OpusAppVer.Opus60, 1150);
			
			// _commandLine is a class field, not a local. It is cleared here so that text left by
			// an earlier builder is not placed in front of this procedure.
			_commandLine = ""; 
			
			// The leading spaces are allowed because CREATE PROCEDURE only has to be the first
			// statement of its batch, and whitespace before it does not count as a statement.
			_commandLine += "    CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			// @EmployeeID has no default, so calling the procedure without it raises an error
			// before any row is read.
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			// This block comment is inside the CREATE statement, so it is stored with the
			// procedure and appears wherever its definition is read back.
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tEmployee \n";
			_commandLine += "*/ \n";


			// RIGHT('000' + ...) pads EmployeeNo with zeros to three characters. For example, 7
			// becomes "007", while 1234 becomes "234" because only the last three digits are kept.
			_commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			// Specialist appears here but in neither SelectEmployeeList definition, so the two
			// procedures do not return the same set of columns.
			_commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
			// AccountNumber and AccountType follow ActorType here, whereas SelectEmployeeList1150
			// places them after AddressDiffer, so code that reads columns by position would see
			// different columns at the same positions.
			_commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, \n";
			// CHECKSUM here depends on collation, so names that differ only in case can produce
			// the same value. SelectEmployeeList uses BINARY_CHECKSUM instead, which means the two
			// [CheckSum] columns cannot be compared with each other.
			_commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "\tFROM  Employee \n";
			// An id with no matching ActorID returns an empty table, not an error. A NULL
			// @EmployeeID also matches nothing, because a comparison with NULL using = is never
			// true.
			_commandLine += "\tWHERE ActorID = @EmployeeID \n";
			// RETURN with no value ends the procedure with return code 0.
			_commandLine += "RETURN\n";

			// CommandLine receives the finished string. Later reassignments of the field do not
			// reach it, because .NET strings are immutable and only the reference is stored.
			_theSP.CommandLine = _commandLine;
			return _theSP;	


		}

		#endregion SelectEmployeeByID_60


		#region SelectEmployeeDynamic

		/// <summary>
		/// The lower bound is 0, so this definition applies from the first build of Opus60 up to
		/// 1077.
		/// </summary>
		[OpusDB("SelectEmployeeDynamic", 500, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1077)]
		public SP SelectEmployeeDynamic1077()
		{ 

			// Like the attribute, the constructor range starts at build 0, so no earlier Opus60
			// build falls outside this definition.
			SP _theSP = new SP("SelectEmployeeDynamic", OpusAppVer.Opus60, 0, 
				"", OpusAppVer.Opus60, 1077);

			_commandLine = "";
			// The result sets come out in a fixed order: employees always first, then address,
			// phone, business and team, each only when its flag is 1. A reader has to account for
			// the flags to know which table is which.
			_commandLine += "CREATE PROCEDURE SelectEmployeeDynamic \n";
			// All four flags default to 0, so EXEC SelectEmployeeDynamic with no arguments returns
			// only the employee table.
			_commandLine += "@Address bit = 0, \n";
			_commandLine += "@Phone bit = 0, \n";
			_commandLine += "@Business bit = 0, \n";
			// A NULL flag makes its IF test unknown, which SQL Server treats as false, so that
			// result set is skipped just as it is for 0.
			_commandLine += "@Team bit = 0 \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tEmployee \tAlways \n";
			_commandLine += "Table1 \tAddress\t\tOptional \n";
			_commandLine += "Table2 \tPhone\t\tOptional \n";
			_commandLine += "Table3\tBusiness\tOptional \n";
			_commandLine += "Table4 \tTeam\t\tOptional \n";
			_commandLine += "*/ \n";
			// SET NOCOUNT ON keeps row-count messages out of the stream of result sets.
			_commandLine += "SET NOCOUNT ON; \n";
			// The employee table is produced by SelectEmployeeList, so its columns change with
			// whichever version of that procedure is installed.
			_commandLine += "Exec SelectEmployeeList \n";
			// Each IF guards only the single EXEC or SELECT that follows it, because no
			// BEGIN...END block is used. A second statement added under a flag would run
			// unconditionally.
			_commandLine += "if (@Address = 1) \n";
			// The number 3 selects the employee type, as the inline SQL comment says.
			_commandLine += "\tExec SelectAddressByType 3 /* 3 = Employee*/ \n";
			_commandLine += "if (@Phone  = 1)\t \n";
			_commandLine += "\tExec SelectPhoneByType 3 /* 3 = Employee*/ \n";
			_commandLine += "\n";
			_commandLine += "if (@Business  = 1)\t\n";
			// There is no WHERE clause, so every employee-business link is returned, which matches
			// the unfiltered employee list that SelectEmployeeList produces.
			_commandLine += "\tSelect Employee_ID, Business_ID, CompanyName\n";
			// With a LEFT JOIN, a link to a business that does not exist still returns a row, with
			// CompanyName as NULL.
			_commandLine += "\tFROM lnkEmployeeBusiness LEFT JOIN Business ON Business_ID = ActorID\n";
			_commandLine += "\t\n";
			_commandLine += "if (@Team  = 1)\t\n";
			// Team rows come from the link table, so an employee in two teams gives two rows and
			// an employee in no team gives none.
			_commandLine += "\tSelect Employee_ID, Team_ID, TeamName\n";
			// As with businesses, a link to a missing team still yields a row, here with TeamName
			// as NULL.
			_commandLine += "\tFROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			_theSP.CommandLine = _commandLine;
			return _theSP; 
		}

		#endregion SelectEmployeeDynamic


		#region SelectEmployeeDynamicByID

		/// <summary>
		/// Apart from its name and the number 510, this attribute has the same bounds as
		/// SelectEmployeeDynamic1077, so both variants cover Opus60 builds 0 to 1077.
		/// </summary>
		[OpusDB("SelectEmployeeDynamicByID", 510, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1077)]
		public SP SelectEmployeeDynamicByID1077()
		{

			SP _theSP = new SP("SelectEmployeeDynamicByID", OpusAppVer.Opus60, 0, 
				"", OpusAppVer.Opus60, 1077);

			_commandLine = "";
			// Unlike SelectEmployeeDynamic, the name is qualified with dbo, so the procedure is
			// created in that schema whatever the default schema of the account running the
			// script.
			_commandLine += "CREATE PROCEDURE dbo.SelectEmployeeDynamicByID\n";
			_commandLine += "@Address bit = 0,\n";
			_commandLine += "@Phone bit = 0,\n";
			_commandLine += "@Business bit = 0,\n";
			_commandLine += "@Team bit = 0,\n";
			// @EmployeeID has no default and comes after the optional flags, so callers have to
			// name it or pass all five parameters in order.
			_commandLine += "@EmployeeID int\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			// All five result sets are labelled Table here, while SelectEmployeeDynamic numbers
			// them Table1 to Table4. The labels are only comment text and do not affect execution.
			_commandLine += "Table \tEmployee\tAlways\n";
			_commandLine += "Table \tAddress\t\tOptional\n";
			_commandLine += "Table \tPhone\t\tOptional\n";
			_commandLine += "Table \tBusiness\tOptional\n";
			_commandLine += "Table\tTeam\t\tOptional\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "\n";
			// The first result set depends on SelectEmployeeByID and returns at most the rows that
			// match ActorID.
			_commandLine += "Exec SelectEmployeeByID @EmployeeID\n";
			_commandLine += "\n";
			// Each flag adds one result set. With all four flags set to 1 a caller receives five
			// result sets, and with none only the employee set.
			_commandLine += "if (@Address = 1)\n";
			// Address and phone are looked up by @MainActor_ID, which assumes that the employee id
			// is the actor id.
			_commandLine += "\tExec SelectAddressByID @MainActor_ID = @EmployeeID\n";
			_commandLine += "if (@Phone  = 1)\t\n";
			_commandLine += "\tExec SelectPhoneByID @MainActor_ID = @EmployeeID\n";
			_commandLine += "if (@Business  = 1)\t\n";
			_commandLine += "\tSelect Employee_ID, Business_ID, CompanyName\n";
			_commandLine += "\tFROM lnkEmployeeBusiness LEFT JOIN Business ON Business_ID = ActorID\n";
			// Filtering on Employee_ID keeps only this employee's business links. When the flag is
			// 1 and the employee has no link, the result set is still returned, with zero rows.
			_commandLine += "\tWHERE Employee_ID = @EmployeeID\n";
			_commandLine += "if (@Team  = 1)\t\n";
			_commandLine += "\tSelect Employee_ID, Team_ID, TeamName\n";
			_commandLine += "\tFROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
			// The same filter applies to teams, so the team set lines up with the single employee
			// from the first set.
			_commandLine += "\tWHERE Employee_ID = @EmployeeID\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			_theSP.CommandLine = _commandLine;
			return _theSP; 
		}

		#endregion SelectEmployeeDynamicByID


		#region SelectEmployeeList

		/// <summary>
		/// Versions 1112 to 1150 add AccountNumber and AccountType to the output.
		/// SelectEmployeeByID returns these columns as well.
		/// </summary>
		[OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1112, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1150)]
		public SP SelectEmployeeList1150()
		{

			// Build 1112 opens this range and closes the range of SelectEmployeeList1112; both
			// definitions use the number 520.
			SP _theSP = new SP("SelectEmployeeList", OpusAppVer.Opus60, 
                1112, "", OpusAppVer.Opus60, 1150);

			// The leading space in the procedure text does not matter to SQL Server.
			_commandLine = " CREATE PROCEDURE dbo.SelectEmployeeList \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tEmployee \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// If EmployeeNo is NULL, '000' + NULL yields NULL under the default
			// CONCAT_NULL_YIELDS_NULL setting, so EmployeeNo comes back as NULL rather than '000'.
			_commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			_commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
			// AccountNumber and AccountType sit between AddressDiffer and RegDate, so RegDate and
			// every later column move two positions to the right. For example, RegDate is the 29th
			// column in SelectEmployeeList1112 and the 31st here.
			_commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
			_commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID,\n";
			// BINARY_CHECKSUM works on the bytes, so changing only the case of FirstName changes
			// the value. Different rows can still share a checksum, so equal values do not prove
			// equal data.
			_commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			// No WHERE clause is used, so every Employee row is returned whatever its Active
			// value.
			_commandLine += "\tFROM  Employee \n";
			_commandLine += "RETURN\n";

			_theSP.CommandLine = _commandLine;
			return _theSP;	
		}

		#endregion SelectEmployeeList

        #region SelectEmployeeList

        /// <summary>
        /// This is the earlier definition of SelectEmployeeList, covering 0 to 1112. Its range ends
        /// where SelectEmployeeList1150 begins, so only one of the two applies to any given build.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1112)]
        public SP SelectEmployeeList1112()
        {

            // Both bounds match the attribute: the range starts at build 0, as in
            // SelectEmployeeDynamic1077, and ends at 1112.
            SP _theSP = new SP("SelectEmployeeList", OpusAppVer.Opus60, 
                0, "", OpusAppVer.Opus60, 1112);

            // Assigning instead of appending resets the shared field in the same step that writes
            // the first line.
            _commandLine = " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
            // This column list lacks AccountNumber and AccountType; otherwise it matches
            // SelectEmployeeList1150 name for name and in the same order.
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID,\n";
            // The checksum covers the same six columns as in the later definition, so a given row
            // produces the same value under either version.
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";

            _theSP.CommandLine = _commandLine;
            return _theSP;
        }

        #endregion SelectEmployeeList

		#region SelectHealthField

		/// <summary>
		/// Up to 1230 every health field is returned. The next definition takes over from 1230.
		/// </summary>
		[OpusDB("SelectHealthField", 555, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1230)]
		public SP SelectHealthField1230()
		{ 

			SP _theSP = new SP("SelectHealthField", OpusAppVer.Opus60, 
				0, "", OpusAppVer.Opus60, 1230);

			_commandLine = "";
			// The first appended line holds only tabs and a newline, and SQL Server skips that
			// whitespace before CREATE PROCEDURE.
			_commandLine += "\t\t\t\n";
			_commandLine += "CREATE PROCEDURE dbo.SelectHealthField\n";
			_commandLine += "AS\n";
			// SET NOCOUNT ON has no semicolon here; T-SQL lets the statement end at the line
			// break.
			_commandLine += "\tSET NOCOUNT ON\n";
			_commandLine += "\t\n";
			// No WHERE clause is used, so every HealthField row is returned with these four
			// columns.
			_commandLine += "\tselect HealthFieldID, FieldName, GenCave, HealthFieldType\n";
			_commandLine += "\tfrom HealthField;\n";
			_commandLine += "\t\n";
			_commandLine += "\t\n";
			_commandLine += "\tRETURN\n";
			_theSP.CommandLine = _commandLine;
			return _theSP;	


		}

		#endregion SelectHealthField

        #region SelectHealthField


        /// <summary>
        /// The range spans application versions, from Opus60 1230 to Opus71 2783.
        /// </summary>
        [OpusDB("SelectHealthField", 555, OpusAppVer.Opus60, 1230, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2783)]
        public SP SelectHealthField2783()
        {

            // Build 1230 is where SelectHealthField1230 stops. The upper bound belongs to Opus71,
            // so this single definition covers the later Opus60 builds and the Opus71 builds up to
            // 2783.
            SP _theSP = new SP("SelectHealthField", OpusAppVer.Opus60, 1230,
                "", OpusAppVer.Opus71, 2783);

            _commandLine = "";
            _commandLine += "\t\t\t\n";
            _commandLine += "CREATE PROCEDURE dbo.SelectHealthField\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            _commandLine += "\t\n";
            // The select list is the same as in SelectHealthField1230, so only the row filter
            // differs between the two. Rows whose InUse is NULL or 0 are left out, because only
            // the value 1 passes.
            _commandLine += "\tselect HealthFieldID, FieldName, GenCave, HealthFieldType\n";
            // Only health fields with InUse = 1 are returned, so callers no longer receive fields
            // that are retired.
            _commandLine += "\tfrom HealthField where InUse = 1;\n";
            _commandLine += "\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tRETURN\n";
            _theSP.CommandLine = _commandLine;
            return _theSP;


        }

		#endregion SelectHealthField

		
    }
}
