/*
 * Builds the CREATE PROCEDURE text for several SQL Server stored procedures: dynamic social
 * insurance and social service reads, planner select, insert, update and list, and booking insert
 * and update. Each method resets the shared _commandLine field, appends the procedure text line by
 * line, copies it into a new SP object and returns that object without running anything. The
 * OpusDB attribute on each method and the SP constructor call inside it carry matching name and
 * version values. The same method pattern is repeated three times for InsertBooking, with
 * different numbers and a growing parameter and column list.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;
using static OPUS.DataAccess.DBManager;

namespace OPUS.DataAccess 
{
    internal partial class OpusSP 
    {
        #region SelectSocialInsuranceDynamicByID
        /* ***SP Version ***
         * 1500    created
         */
        [OpusDB("SelectSocialInsuranceDynamicByID",2514,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1500)]
        public SP SelectSocialInsuranceDynamicByID1500() 
        {
            // The constructor repeats the procedure name from the attribute, the two OpusAppVer
            // values and the number after each of them. A change to one must be made to the other
            // as well.
            SP s = new SP("SelectSocialInsuranceDynamicByID",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1500);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            // _commandLine is an instance field shared by every builder method, so the reset to an
            // empty string just above must come first. Without it, the text of whatever procedure
            // was built before would sit in front of this CREATE PROCEDURE.
            _commandLine += "\n";

            // Both bit flags default to 0, so a call that passes only @ActorID returns just the
            // social insurance table.
            _commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceDynamicByID \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@ActorID int\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tSocialInsurance \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON stops the row-count messages, so the caller receives only the result sets
            // of the nested procedures.
            _commandLine += "SET NOCOUNT ON; \n";
            // Result sets always come in the order social insurance, address, phone, and the
            // optional ones are simply left out. For example, @Address = 0 and @Phone = 1 gives
            // two sets, and the second one is phones. A reader must work out each set's position
            // from the flags it passed.
            _commandLine += "Exec SelectSocialInsuranceByID @ActorID \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "\tExec SelectAddressByID @MainActor_ID = @ActorID \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByID @MainActor_ID = @ActorID \n";
            _commandLine += "\n";
            _commandLine += "RETURN\t\t\t\n";

            // The procedure is not run here. The method only hands back the SP holding the CREATE
            // text.
            s.CommandLine = _commandLine;
            return s;

        }//end SelectSocialInsuranceDynamicByID()
        #endregion
        #region SelectSocialServiceDynamic
        [OpusDB("SelectSocialServiceDynamic",2489,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1500)]
        public SP SelectSocialServiceDynamic1500() 
        {
            SP s = new SP("SelectSocialServiceDynamic",OpusAppVer.Opus60,0,"", OpusAppVer.Opus62,1500);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";

            // There is no ID parameter. The list and the address and phone lookups cover every
            // social service row rather than a single actor.
            _commandLine += "CREATE PROCEDURE dbo.SelectSocialServiceDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0 \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tSocialService \tAlways \n";
            _commandLine += "Table \tAddress\t\tOptional \n";
            _commandLine += "Table \tPhone\t\tOptional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Exec SelectSocialServiceList \n";
            _commandLine += "if (@Address = 1) \n";
            // The type number is written into the text. SelectAddressByType and SelectPhoneByType
            // below are both given the same value, so any change must be made in both calls.
            _commandLine += "\tExec SelectAddressByType 9 /* 9 = SocialService*/ \n";
            _commandLine += "if (@Phone  = 1)\t \n";
            _commandLine += "\tExec SelectPhoneByType 9 /* 9 = SocialService*/ \n";
            _commandLine += "RETURN \n";

            s.CommandLine = _commandLine;
            return s;

        }//end SelectSocialServiceDynamic()
        #endregion
        #region SelectPlannerByID
        /* ***SP Version ***
         * 1522 (1228)    created
         */
        [OpusDB("SelectPlannerByID",1580,OpusAppVer.Opus60,1228,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1522)]
        public SP SelectPlannerByID1522() 
        {
            SP s = new SP("SelectPlannerByID",OpusAppVer.Opus60,1228,"",OpusAppVer.Opus62, 1522);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerByID \n";
            // @PlannerID defaults to 0. A call without it looks for PlannerID = 0 and returns an
            // empty table when no such row exists.
            _commandLine += "@PlannerID int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlanner \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // The same column list and aliases, BusinessName and UserName, are used in
            // SelectPlannerList. This gives callers of either procedure, and of InsertPlanner and
            // UpdatePlanner that end by calling this one, the same row shape.
            _commandLine += "SELECT [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName] as BusinessName, U.[FullName] as UserName, [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
            // Left joins keep a planner that has no matching business or user. BusinessName and
            // UserName then come back as NULL instead of the row being dropped.
            _commandLine += "FROM (Planner P left join Business B ON P.[Business_ID] = B.ActorID left join [User] U ON P.[User_ID] = U.UserID)\n";
            _commandLine += "WHERE PlannerID = @PlannerID \n";
            _commandLine += "RETURN\n";

            s.CommandLine = _commandLine;
            return s;
        }//end SelectPlannerByID()
        #endregion
        #region InsertPlanner
        /* ***SP Version ***
         * 1522 (1228)    created
         */
        [OpusDB("InsertPlanner",1590,OpusAppVer.Opus60,1228,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1522)]
        public SP InsertPlanner1522() 
        {
            SP s = new SP("InsertPlanner",OpusAppVer.Opus60,1228,"",OpusAppVer.Opus62, 1522);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertPlanner\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@User_ID int, \n";
            // Parameter names match the Planner columns except @ShowEmpHours, which is written to
            // the column ShowEmpHour in the INSERT below.
            _commandLine += "@PlannerName varchar(50), \n";
            _commandLine += "@TimePeriod tinyint ,\n";
            _commandLine += "@RowHeight tinyint,\n";
            _commandLine += "@ShowEmpHours bit,\n";
            _commandLine += "@ShowWhenEmpWorks bit,\n";
            _commandLine += "@ShowEmployeeResource tinyint,\n";
            _commandLine += "@ShowWeekDay smallint, \n";
            _commandLine += "@Colour int,\n";
            _commandLine += "@BGColour int,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@PrideBar bit,\n";
            _commandLine += "@FontName varchar(50),\n";
            _commandLine += "@FontSize smallint,\n";
            _commandLine += "@FontBold bit,\n";
            _commandLine += "@FontItalic bit\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF lets the client see how many rows the INSERT affected, ahead of the
            // result set that follows.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO Planner \n";
            _commandLine += "           (Business_ID, [User_ID], PlannerName, TimePeriod, RowHeight, ShowEmpHour,  ShowWhenEmpWorks, ShowEmployeeResource, ShowWeekDay, Colour, BGColour, Private, PrideBar, FontName, FontSize, FontBold, FontItalic) \n";
            _commandLine += "VALUES     (@Business_ID, @User_ID, @PlannerName, @TimePeriod, @RowHeight, @ShowEmpHours, @ShowWhenEmpWorks, @ShowEmployeeResource, @ShowWeekDay, @Colour, @BGColour, @Private, @PrideBar, @FontName, @FontSize, @FontBold, @FontItalic); \n";
            _commandLine += "\n";
            // The procedure returns the new planner through SelectPlannerByID. The caller gets the
            // generated PlannerID and TS_Planner that UpdatePlanner later needs.
            _commandLine += "Exec SelectPlannerByID @@Identity\n";

            s.CommandLine = _commandLine;
            return s;
        }//end InsertPlanner()
        #endregion
        #region UpdatePlanner
        /* ***SP Version ***
         * 1522 (1228)    created
         */
        [OpusDB("UpdatePlanner",1600,OpusAppVer.Opus60,1228,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1522)]
        public SP UpdatePlanner1522() 
        {
            SP s = new SP("UpdatePlanner",OpusAppVer.Opus60,1228,"",OpusAppVer.Opus62, 1522);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePlanner\n";
            _commandLine += "(\n";
            _commandLine += "@PlannerID int,\n";
            // The caller must send back the TS_Planner value it last read. A timestamp column
            // changes on every update, so only an unchanged row still matches it.
            _commandLine += "@TS_Planner timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@User_ID int, \n";
            _commandLine += "@PlannerName varchar(50), \n";
            _commandLine += "@TimePeriod tinyint ,\n";
            _commandLine += "@RowHeight tinyint,\n";
            _commandLine += "@ShowEmpHours bit,\n";
            _commandLine += "@ShowWhenEmpWorks bit,\n";
            _commandLine += "@ShowEmployeeResource tinyint,\n";
            _commandLine += "@ShowWeekDay smallint,\n";
            _commandLine += "@Colour int,\n";
            _commandLine += "@BGColour int,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@PrideBar bit,\n";
            _commandLine += "@FontName varchar(50),\n";
            _commandLine += "@FontSize smallint,\n";
            _commandLine += "@FontBold bit,\n";
            _commandLine += "@FontItalic bit\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "UPDATE Planner\n";
            _commandLine += "\tSET Business_ID = @Business_ID,  [User_ID] = @User_ID, PlannerName = @PlannerName, TimePeriod = @TimePeriod, RowHeight = @RowHeight, ShowEmpHour = @ShowEmpHours, ShowWhenEmpWorks = @ShowWhenEmpWorks, ShowEmployeeResource = @ShowEmployeeResource, ShowWeekDay = @ShowWeekDay, Colour = @Colour, BGColour = @BGColour, Private = @Private\n";
            _commandLine += "\t, PrideBar = @PrideBar, FontName = @FontName, FontSize = @FontSize, FontBold = @FontBold, FontItalic = @FontItalic\n";
            // When another update has changed the row since it was read, TS_Planner no longer
            // equals @TS_Planner and no row is updated. With NOCOUNT OFF the client sees 0 rows
            // affected. For example, a value read before someone else saved fails the match, while
            // a freshly read value succeeds.
            _commandLine += "\tWHERE PlannerID = @PlannerID AND TS_Planner = @TS_Planner;\n";
            _commandLine += "\n";
            // The row is returned whether or not the update matched. A caller must use the row
            // count, not the mere presence of this result, to tell whether its changes were saved.
            _commandLine += "Exec SelectPlannerByID @PlannerID\n";

            s.CommandLine = _commandLine;
            return s;
        }//end UpdatePlanner()
        #endregion
        #region SelectPlannerList
        /* ***SP Version ***
         * 1522 (1128)    created
         */
        [OpusDB("SelectPlannerList",1620,OpusAppVer.Opus60,1128,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1522)]
        public SP SelectPlannerList1522() 
        {
            SP s = new SP("SelectPlannerList",OpusAppVer.Opus60, 1128,"",OpusAppVer.Opus62, 1522);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlanner \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName] as BusinessName, U.[FullName] as UserName, [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
            _commandLine += "FROM (Planner P left join Business B ON P.[Business_ID] = B.ActorID left join [User] U ON P.[User_ID] = U.UserID)\n";
            // Grouping by every output column collapses identical result rows into one. Any column
            // added to the SELECT list must also be added here.
            _commandLine += "GROUP BY  [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName], [FullName], [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
            // Planners with no User_ID get MAX(UserID) + 1 as their sort key, so they sort after
            // planners whose User_ID is an existing user ID. For example, with a highest UserID of
            // 42 they sort as 43. Within one user, planners are ordered by name. When the User
            // table is empty, MAX is NULL and the key stays NULL.
            _commandLine += "ORDER BY ISNULL([User_ID], (SELECT MAX([UserID]) FROM [User]) + 1), [PlannerName]\n";
            _commandLine += "RETURN\n";

            s.CommandLine = _commandLine;
            return s;
        }//end SelectPlannerList()
        #endregion
        #region InsertBooking
        [OpusDB("InsertBooking",1810,OpusAppVer.Opus60,1183,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1526)]
        public SP InsertBooking1526() 
        {
            // Unlike the other methods, this one has no SP Version comment block. Its values are
            // only in the attribute and in the constructor arguments, 1183 and 1526.
            SP s = new SP("InsertBooking",OpusAppVer.Opus60,1183,"",OpusAppVer.Opus62,1526);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            // @OriginalBookingID is optional. When it is omitted, the procedure fills it with the
            // new booking's own ID further down.
            _commandLine += "@OriginalBookingID int = null,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            // @RegDate and @RevDate default to NULL and are replaced by getDate() in the body. The
            // stored values are rounded to the minute because the columns are smalldatetime.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Actor_ID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Recall_GUID uniqueidentifier,\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
            _commandLine += "@Resource_ID int,\n";
            _commandLine += "@Start smalldatetime,\n";
            _commandLine += "@End smalldatetime,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@SetToBeCalled bit, \n";
            _commandLine += "@Called bit, \n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
            _commandLine += "@QuickCallSystem bit, \n";
            _commandLine += "@PatientHasArrived DateTime \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // @ID keeps the BaseBookingObject key so that the final SelectBookingByID call can
            // still use it after the second INSERT.
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // XACT_ABORT ON makes a run-time error in either INSERT roll back the whole
            // transaction. This keeps a BaseBookingObject row from being left without its
            // BookingObject row.
            _commandLine += "SET XACT_ABORT ON; \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BaseBookingObject\n";
            _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            _commandLine += "\n";
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            // Without a caller value, the booking points at itself. If the base insert yields 120,
            // then BookingID and OriginalBookingID are both 120. If the caller passes 95,
            // BookingID is 120 and OriginalBookingID is 95.
            _commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingObject\n";
            _commandLine += "\t(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived)\n";
            // The SET and IF statements between the two INSERTs do not change @@Identity.
            // BookingID therefore receives the same key as @ID, which links the two rows.
            _commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The lookup runs after COMMIT and returns the stored booking, including the defaulted
            // dates and OriginalBookingID.
            _commandLine += "Exec SelectBookingByID @ID\n";
            s.CommandLine = _commandLine;
            return s;
        }//end InsertBooking()
        #endregion
        #region UpdateBooking
        [OpusDB("UpdateBooking",1820,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1526)]
        public SP UpdateBooking1526() 
        {
            // Unlike the InsertBooking methods, the constructor and the attribute both pass 0
            // where those pass an earlier number.
            SP s = new SP("UpdateBooking",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1526);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateBooking\n";
            _commandLine += "(\n";
            // RegByUser_ID and RegDate are not parameters here, so the registration data written
            // by InsertBooking is never changed by this procedure.
            _commandLine += "@BookingID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Actor_ID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Recall_GUID uniqueidentifier,\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
            _commandLine += "@Resource_ID int,\n";
            _commandLine += "@Start smalldatetime,\n";
            _commandLine += "@End smalldatetime,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@SetToBeCalled bit, \n";
            _commandLine += "@Called bit, \n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
            _commandLine += "@QuickCallSystem bit, \n";
            _commandLine += "@PatientHasArrived DateTime \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            // Whatever @RevDate the caller sends is overwritten, so the revision date is always
            // the server's current time.
            _commandLine += "set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "UPDATE BaseBookingObject\n";
            _commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
            _commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
            _commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
            // The timestamp check is made on BaseBookingObject. When it does not match, that
            // update touches no rows, and the row count reported with NOCOUNT OFF shows it.
            _commandLine += "\tWHERE BaseBookingID = @BookingID AND TS_Booking = @TS_Booking\n";
            _commandLine += "\n";
            // @@ROWCOUNT refers to the BaseBookingObject UPDATE directly above it. Any statement
            // placed between the two would reset it and break this guard.
            _commandLine += "IF @@ROWCOUNT > 0\n";
            _commandLine += "UPDATE BookingObject\n";
            _commandLine += "\tSET Actor_ID = @Actor_ID, RespEmployee_ID = @RespEmployee_ID, Recall_GUID = @Recall_GUID, RecallBatch_GUID = @RecallBatch_GUID,\n";
            _commandLine += "\tResource_ID = @Resource_ID, [Start] = @Start, [End] = @End, Status = @Status, SetToBeCalled = @SetToBeCalled, Called = @Called,\n";
            _commandLine += "\tAnnouncedDidNotTurnedUp = @AnnouncedDidNotTurnedUp, QuickCallSystem = @QuickCallSystem, PatientHasArrived = @PatientHasArrived\n";
            // BookingObject is matched on BookingID, and BaseBookingObject on BaseBookingID. Both
            // are given @BookingID because InsertBooking stores the same key in both tables.
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // As in UpdatePlanner, the current booking is returned even when the timestamp did not
            // match. The row count is the only sign of whether anything was saved.
            _commandLine += "Exec SelectBookingByID @BookingID\n";


            s.CommandLine = _commandLine;
            return s;
        }//end UpdateBooking()
        #endregion
        #region InsertBooking
        [OpusDB("InsertBooking",1810,OpusAppVer.Opus60,1526,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1679)]
        public SP InsertBooking1679() 
        {
            // The same procedure name as InsertBooking1526 is built again. The two definitions are
            // told apart only by the numbers in the attribute and the constructor, here 1526 and
            // 1679.
            SP s = new SP("InsertBooking",OpusAppVer.Opus60,1526,"",OpusAppVer.Opus62,1679);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@OriginalBookingID int = null,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Actor_ID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Recall_GUID uniqueidentifier,\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
            _commandLine += "@Resource_ID int,\n";
            _commandLine += "@Start smalldatetime,\n";
            _commandLine += "@End smalldatetime,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@SetToBeCalled bit, \n";
            _commandLine += "@Called bit, \n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
            _commandLine += "@QuickCallSystem bit, \n";
            // Compared with InsertBooking1526, @PatientHasArrived is followed by three more
            // required parameters: @DeliveryMessageType, @CreatedInWorkScheduleMode and
            // @Deleted_ID. A caller must supply them, because none has a default.
            _commandLine += "@PatientHasArrived DateTime, \n";
            _commandLine += "@DeliveryMessageType smallint, \n";
            _commandLine += "@CreatedInWorkScheduleMode bit, \n";
            _commandLine += "@Deleted_ID int \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON; \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BaseBookingObject\n";
            _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            _commandLine += "\n";
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingObject\n";
            // The column list and the VALUES list must stay the same length and order. The three
            // new values are appended at the end of both.
            _commandLine += "\t(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived, DeliveryMessageType, CreatedInWorkScheduleMode, Deleted_ID)\n";
            _commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived, @DeliveryMessageType, @CreatedInWorkScheduleMode, @Deleted_ID)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingByID @ID\n";



            s.CommandLine = _commandLine;
            return s;
        }//end InsertBooking()
        #endregion
        #region InsertBooking
        [OpusDB("InsertBooking",1810,OpusAppVer.Opus62,1679,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71,1945)]
        public SP InsertBooking1945() 
        {
            // A third definition of InsertBooking, with 1679 and 1945 and with Opus62 and Opus71
            // in place of the Opus60 and Opus62 values used by the other two.
            SP s = new SP("InsertBooking",OpusAppVer.Opus62,1679,"",OpusAppVer.Opus71,1945);
            //_commandLine is always used to create command for execute is SqlBuilder instance
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@OriginalBookingID int = null,\n";
            _commandLine += "@BookingDuration_ID int,\n";
            _commandLine += "@Meeting_ID int,\n";
            _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
            _commandLine += "@RegByUser_ID int,\n";
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AllDayEvent bit,\n";
            _commandLine += "@IsRecurring bit,\n";
            _commandLine += "@Description varchar(300), \n";
            _commandLine += "@BookingCode int,\n";
            _commandLine += "@Busy bit,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@Actor_ID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Recall_GUID uniqueidentifier,\n";
            _commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
            _commandLine += "@Resource_ID int,\n";
            _commandLine += "@Start smalldatetime,\n";
            _commandLine += "@End smalldatetime,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@SetToBeCalled bit, \n";
            _commandLine += "@Called bit, \n";
            _commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
            _commandLine += "@QuickCallSystem bit, \n";
            _commandLine += "@PatientHasArrived DateTime, \n";
            _commandLine += "@DeliveryMessageType smallint, \n";
            _commandLine += "@CreatedInWorkScheduleMode bit, \n";
            _commandLine += "@Deleted_ID int, \n";
            // @SMSReminder is the only parameter added relative to InsertBooking1679. It is
            // required and is stored in BookingObject alongside the other flags.
            _commandLine += "@SMSReminder bit \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON; \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BaseBookingObject\n";
            _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
            _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
            _commandLine += "\n";
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += " if(@OriginalBookingID is null) BEGIN  SET @OriginalBookingID = @@Identity END\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingObject\n";
            // SMSReminder is appended last to the column list, matching @SMSReminder at the end of
            // the VALUES list below.
            _commandLine += "\t(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived, DeliveryMessageType, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder)\n";
            _commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived, @DeliveryMessageType, @CreatedInWorkScheduleMode, @Deleted_ID, @SMSReminder)\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            // The new booking is returned the same way as in the other InsertBooking methods. A
            // reader of the result can expect the same row shape from all three definitions, as
            // long as SelectBookingByID returns it.
            _commandLine += "Exec SelectBookingByID @ID\n";

            s.CommandLine = _commandLine;
            return s;
        }//end InsertBooking()
        #endregion
    } //end class OpusSP
} //end namespace
