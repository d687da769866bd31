/*
 * Builds the T-SQL text of stored procedures and hands each one back as an SP object whose first
 * constructor argument is the procedure name and whose CommandLine holds a full CREATE PROCEDURE
 * script. Every method follows the same path: construct the SP, clear the class-level
 * _commandLine, append the script one line at a time, copy the text into CommandLine, and return
 * the SP. Because _commandLine is a field and not a local, two of these methods running at once
 * against the same state would interleave their text. Several procedure names appear more than
 * once, each time with different version arguments in the OpusDB attribute and the SP constructor
 * and a different column set, such as Office_ID versus Business_ID for Planner, or more parameters
 * for SeFKPatientActor.
 */
#pragma warning disable
// ReSharper disable All
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Produces a parameterless procedure that returns three result sets in a fixed order:
        /// every MaterialRegister row, every lnkMaterialTreatmentCode row, then a filtered
        /// TreatmentCode list. A reader of the results has to consume them in that same order.
        /// </summary>
        [OpusDB("SelectMaterialBondingColor", 2161, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1226)]
        public SP SelectMaterialBondingColor1226()
        {
            SP SPDef = new SP("SelectMaterialBondingColor", OpusAppVer.Opus60, 1184, "", OpusAppVer.Opus60, 1226);

			// The reset is needed because _commandLine keeps whatever the previous builder method
			// left in it, and without it this script would be appended after that text.
			_commandLine = "";
_commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialBondingColor]\n";
_commandLine += "AS\n";
_commandLine += "    SET NOCOUNT ON;\n";
_commandLine += "\n";
// The trailing \n matters here: a T-SQL "--" comment runs to the end of the line, so without the
// newline the SELECT statements that follow would become part of the comment.
_commandLine += "    -- Insert statements for procedure here\n";
_commandLine += "    SELECT * FROM MaterialRegister\n";
_commandLine += "	select * from lnkMaterialTreatmentCode\n";
_commandLine += "\n";
// Only the listed TreatmentCodeID values are returned, sorted alphabetically by FullName. The
// inline "--" labels are safe only because each string ends in \n; removing one would comment out
// the rest of the WHERE clause.
_commandLine += "    select TreatmentCodeID, FullName from TreatmentCode \n";
_commandLine += "	where	TreatmentCodeID = 24200 or -- Anestesi\n";
_commandLine += "			TreatmentCodeID = 24500 or -- Fasade\n";
_commandLine += "			TreatmentCodeID = 25100 or -- Fissur\n";
_commandLine += "			TreatmentCodeID = 26000 or -- Gull\n";
_commandLine += "			TreatmentCodeID = 26100 or -- Porselen\n";
_commandLine += "			TreatmentCodeID = 26400 or -- Bropillar\n";
_commandLine += "			TreatmentCodeID = 26500 or -- Broledd\n";
_commandLine += "			TreatmentCodeID = 29600 or -- Amalgam\n";
_commandLine += "			TreatmentCodeID = 29700 or -- Kompositt\n";
_commandLine += "			TreatmentCodeID = 29800 or -- Glass\n";
_commandLine += "			TreatmentCodeID = 29860 or -- Midl. fylling\n";
_commandLine += "			TreatmentCodeID = 26300 or -- Krone\n";
_commandLine += "			TreatmentCodeID = 26600\n";
_commandLine += "	order by FullName\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        [OpusDB("SelectPlannerByID", 1580, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1228)]
        public SP SelectPlannerByID1228()
        {
            SP SPDef = new SP("SelectPlannerByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1228);

			_commandLine = "";_commandLine += "CREATE PROCEDURE dbo.SelectPlannerByID \n";
_commandLine += "@PlannerID int = 0\n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table 	Planner \n";
_commandLine += "*/ \n";
// With NOCOUNT ON, the server sends no "rows affected" message for the SELECT, so the result set
// is the only output.
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "\n";
// TS_Planner is returned so the caller holds the row's current timestamp, which UpdatePlanner
// needs in order to match the row.
_commandLine += "	SELECT [PlannerID], [TS_Planner], [Office_ID], [User_ID], [PlannerName], [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
_commandLine += "	FROM Planner \n";
_commandLine += "	WHERE PlannerID = @PlannerID \n";
_commandLine += "RETURN\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        /// <summary>
        /// Inserts one Planner row keyed by Office_ID and then returns the stored row, so the
        /// caller gets the generated PlannerID and TS_Planner without a second round trip.
        /// </summary>
        [OpusDB("InsertPlanner", 1590, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1228)]
        public SP InsertPlanner1228()
        {
            SP SPDef = new SP("InsertPlanner", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1128);

			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.InsertPlanner\n";
_commandLine += "( \n";
_commandLine += "@Office_ID int,\n";
_commandLine += "@User_ID int, \n";
_commandLine += "@PlannerName varchar(50), \n";
_commandLine += "@TimePeriod tinyint ,\n";
_commandLine += "@RowHeight tinyint,\n";
// The parameter is @ShowEmpHours, but it fills the column ShowEmpHour, so callers must bind the
// plural parameter name.
_commandLine += "@ShowEmpHours bit,\n";
_commandLine += "@ShowWhenEmpWorks bit,\n";
_commandLine += "@ShowEmployeeResource bit,\n";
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
// NOCOUNT OFF lets the INSERT report its affected-row count ahead of the result set produced by
// the Exec.
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "INSERT INTO Planner \n";
_commandLine += "           (Office_ID, [User_ID], PlannerName, TimePeriod, RowHeight, ShowEmpHour,  ShowWhenEmpWorks, ShowEmployeeResource, ShowWeekDay, Colour, BGColour, Private, PrideBar, FontName, FontSize, FontBold, FontItalic) \n";
_commandLine += "VALUES     (@Office_ID, @User_ID, @PlannerName, @TimePeriod, @RowHeight, @ShowEmpHours, @ShowWhenEmpWorks, @ShowEmployeeResource, @ShowWeekDay, @Colour, @BGColour, @Private, @PrideBar, @FontName, @FontSize, @FontBold, @FontItalic); \n";
_commandLine += "\n";
// @@Identity is the last identity value created in the session, so this fetches the row just
// inserted through SelectPlannerByID.
_commandLine += "Exec SelectPlannerByID @@Identity\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        [OpusDB("InsertPlanner", 1590, OpusAppVer.Opus60, 1228, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1263)]
        public SP InsertPlanner1263()
        {
            SP SPDef = new SP("InsertPlanner", OpusAppVer.Opus60, 1228, "", OpusAppVer.Opus60, 1263);

			_commandLine = "";_commandLine += "CREATE PROCEDURE dbo.InsertPlanner\n";
_commandLine += "( \n";
_commandLine += "@Business_ID int,\n";
_commandLine += "@User_ID int, \n";
_commandLine += "@PlannerName varchar(50), \n";
_commandLine += "@TimePeriod tinyint ,\n";
_commandLine += "@RowHeight tinyint,\n";
_commandLine += "@ShowEmpHours bit,\n";
_commandLine += "@ShowWhenEmpWorks bit,\n";
_commandLine += "@ShowEmployeeResource bit,\n";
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
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "INSERT INTO Planner \n";
_commandLine += "           (Business_ID, [User_ID], PlannerName, TimePeriod, RowHeight, ShowEmpHour,  ShowWhenEmpWorks, ShowEmployeeResource, ShowWeekDay, Colour, BGColour, Private, PrideBar, FontName, FontSize, FontBold, FontItalic) \n";
_commandLine += "VALUES     (@Business_ID, @User_ID, @PlannerName, @TimePeriod, @RowHeight, @ShowEmpHours, @ShowWhenEmpWorks, @ShowEmployeeResource, @ShowWeekDay, @Colour, @BGColour, @Private, @PrideBar, @FontName, @FontSize, @FontBold, @FontItalic); \n";
_commandLine += "\n";
_commandLine += "Exec SelectPlannerByID @@Identity\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        /// <summary>
        /// Updates every editable Planner column, keyed by Business_ID, and then returns the row as
        /// it now stands in the database.
        /// </summary>
        [OpusDB("UpdatePlanner", 1600, OpusAppVer.Opus60, 1228, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1263)]
        public SP UpdatePlanner1263()
        {
            SP SPDef = new SP("UpdatePlanner", OpusAppVer.Opus60, 1228, "", OpusAppVer.Opus60, 1263);

			_commandLine = "";_commandLine += "CREATE PROCEDURE dbo.UpdatePlanner\n";
_commandLine += "(\n";
_commandLine += "@PlannerID int,\n";
// @TS_Planner is the timestamp the caller read earlier. The UPDATE matches only if it still equals
// the stored value, which gives optimistic concurrency.
_commandLine += "@TS_Planner timestamp,\n";
_commandLine += "@Business_ID int,\n";
_commandLine += "@User_ID int, \n";
_commandLine += "@PlannerName varchar(50), \n";
_commandLine += "@TimePeriod tinyint ,\n";
_commandLine += "@RowHeight tinyint,\n";
_commandLine += "@ShowEmpHours bit,\n";
_commandLine += "@ShowWhenEmpWorks bit,\n";
_commandLine += "@ShowEmployeeResource bit,\n";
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
// Because NOCOUNT is OFF, the UPDATE reports its affected-row count, which is how a caller can
// tell whether the timestamp matched.
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "UPDATE Planner\n";
_commandLine += "	SET Business_ID = @Business_ID,  [User_ID] = @User_ID, PlannerName = @PlannerName, TimePeriod = @TimePeriod, RowHeight = @RowHeight, ShowEmpHour = @ShowEmpHours, ShowWhenEmpWorks = @ShowWhenEmpWorks, ShowEmployeeResource = @ShowEmployeeResource, ShowWeekDay = @ShowWeekDay, Colour = @Colour, BGColour = @BGColour, Private = @Private\n";
_commandLine += "	, PrideBar = @PrideBar, FontName = @FontName, FontSize = @FontSize, FontBold = @FontBold, FontItalic = @FontItalic\n";
// Example: a caller reads the row while TS_Planner is A, and another save changes it to B.
// Updating with A matches 0 rows and changes nothing, yet the Exec below still returns the row
// with B.
_commandLine += "	WHERE PlannerID = @PlannerID AND TS_Planner = @TS_Planner;\n";
_commandLine += "\n";
// The select runs whether or not the UPDATE matched, so the caller always receives the current
// stored row, including its new timestamp after a successful update.
_commandLine += "Exec SelectPlannerByID @PlannerID\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        /// <summary>
        /// Variant of UpdatePlanner that writes Office_ID instead of Business_ID. Otherwise it
        /// works the same way: the timestamp-guarded UPDATE followed by a read-back through
        /// SelectPlannerByID.
        /// </summary>
        [OpusDB("UpdatePlanner", 1600, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1228)]
        public SP UpdatePlanner1228()
        {
            SP SPDef = new SP("UpdatePlanner", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1128);

			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdatePlanner\n";
_commandLine += "(\n";
_commandLine += "@PlannerID int,\n";
_commandLine += "@TS_Planner timestamp,\n";
_commandLine += "@Office_ID int,\n";
_commandLine += "@User_ID int, \n";
_commandLine += "@PlannerName varchar(50), \n";
_commandLine += "@TimePeriod tinyint ,\n";
_commandLine += "@RowHeight tinyint,\n";
_commandLine += "@ShowEmpHours bit,\n";
_commandLine += "@ShowWhenEmpWorks bit,\n";
_commandLine += "@ShowEmployeeResource bit,\n";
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
_commandLine += "	SET Office_ID = @Office_ID,  [User_ID] = @User_ID, PlannerName = @PlannerName, TimePeriod = @TimePeriod, RowHeight = @RowHeight, ShowEmpHour = @ShowEmpHours, ShowWhenEmpWorks = @ShowWhenEmpWorks, ShowEmployeeResource = @ShowEmployeeResource, ShowWeekDay = @ShowWeekDay, Colour = @Colour, BGColour = @BGColour, Private = @Private\n";
_commandLine += "	, PrideBar = @PrideBar, FontName = @FontName, FontSize = @FontSize, FontBold = @FontBold, FontItalic = @FontItalic\n";
// As in the Business_ID variant, a stale @TS_Planner makes the UPDATE affect 0 rows instead of
// overwriting someone else's change.
_commandLine += "	WHERE PlannerID = @PlannerID AND TS_Planner = @TS_Planner;\n";
_commandLine += "\n";
_commandLine += "Exec SelectPlannerByID @PlannerID\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        /// <summary>
        /// Lists every Planner row with the same columns as SelectPlannerByID, ordered so that each
        /// user's planners come first and shared planners come last.
        /// </summary>
        [OpusDB("SelectPlannerList", 1620, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1228)]
        public SP SelectPlannerList1228()
        {
            SP SPDef = new SP("SelectPlannerList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1128);

			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPlannerList\n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table 	Planner \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "	SELECT [PlannerID], [TS_Planner], [Office_ID], [User_ID], [PlannerName], [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
_commandLine += "	FROM Planner \n";
// PlannerID is one of the grouped columns, so every planner still produces exactly one row and the
// grouping merges nothing.
_commandLine += "	GROUP BY  [PlannerID], [TS_Planner], [Office_ID], [User_ID], [PlannerName], [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic]\n";
// A NULL User_ID is replaced by one more than the highest UserID. Example: if the largest UserID
// is 12, a NULL sorts as 13 and comes after the planners of users 1 to 12, with ties ordered by
// PlannerName. If User is empty, MAX is NULL, so the key stays NULL and those rows sort first.
_commandLine += "	ORDER BY ISNULL([User_ID], (SELECT MAX([UserID]) FROM [User]) + 1), PlannerName\n";
_commandLine += "RETURN\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }




        [OpusDB("UpdateSeFKPatient", 2680, OpusAppVer.Opus60, 1364, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1405)]
        public SP UpdateSeFKPatient1405()
        {
            SP SPDef = new SP("UpdateSeFKPatient", OpusAppVer.Opus60, 1364, "", OpusAppVer.Opus60, 1405);

			_commandLine = "";_commandLine += "				CREATE PROCEDURE dbo.UpdateSeFKPatient(   \n";
_commandLine += "	@PatientActorID int,   \n";
_commandLine += "	@LastCheckedDate DateTime,   \n";
_commandLine += "	@EligibilityStatus bit,\n";
// Decimal with no precision or scale is decimal(18,0) in SQL Server, so amounts are rounded to
// whole units when passed in; for example, 1250.75 is stored as 1251.
_commandLine += "	@HighCostAmount Decimal,\n";
// SmallDateTime keeps only minutes: 29.998 seconds or less rounds down and 30 seconds or more
// rounds up, so 10:15:40 arrives as 10:16.
_commandLine += "	@HighCostStartDate SmallDateTime,\n";
_commandLine += "	@HighCostEndDate SmallDateTime,\n";
_commandLine += "	@LastTreatmentDate DateTime,\n";
_commandLine += "	@Amount1 Decimal,\n";
_commandLine += "	@StartDate1 SmallDateTime,  \n";
_commandLine += "	@EndDate1 SmallDateTime,\n";
_commandLine += "	@Used1 bit,\n";
_commandLine += "	@Amount2 Decimal,\n";
_commandLine += "	@StartDate2 SmallDateTime,  \n";
_commandLine += "	@EndDate2 SmallDateTime,\n";
_commandLine += "	@Used2 bit,\n";
_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
_commandLine += "	@RecordMessageHighcost tinyint\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += ")  AS    \n";
_commandLine += "\n";
_commandLine += "\n";
// The existence check selects the branch. Without it, a second call for the same patient would try
// to insert a duplicate row instead of updating the first one.
_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
_commandLine += "\n";
_commandLine += "		UPDATE SeFKPatientActor SET LastCheckedDate = @LastCheckedDate, EligibilityStatus = @EligibilityStatus, HighCostAmount = @HighCostAmount, \n";
_commandLine += "			HighCostStartDate = @HighCostStartDate, HighCostEndDate = @HighCostEndDate, LastTreatmentDate = @LastTreatmentDate, \n";
_commandLine += "			Amount1 = @Amount1, StartDate1 = @StartDate1, EndDate1 = @EndDate1, Used1 = @Used1, \n";
_commandLine += "			Amount2 = @Amount2, StartDate2 = @StartDate2, EndDate2 = @EndDate2, Used2 = @Used2, RecordMessageStartTreatment = @RecordMessageStartTreatment, RecordMessageHighcost = @RecordMessageHighcost\n";
_commandLine += "		WHERE PatientActorID = @PatientActorID\n";
_commandLine += "	end\n";
_commandLine += "	else\n";
_commandLine += "	begin\n";
_commandLine += "\n";
_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighcost)   \n";
_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighcost)   \n";
_commandLine += "\n";
_commandLine += "	end\n";
_commandLine += "\n";
// This runs after either branch, so the caller receives the saved row whether it was inserted or
// updated.
_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
_commandLine += "RETURN\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        [OpusDB("UpdateSeFKPatient", 2680, OpusAppVer.Opus60, 1405, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2048)]
        public SP UpdateSeFKPatient2048()
        {
            SP SPDef = new SP("UpdateSeFKPatient", OpusAppVer.Opus60, 1405, "", OpusAppVer.Opus71, 2048);

			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateSeFKPatient(   \n";
_commandLine += "	@PatientActorID int,   \n";
_commandLine += "	@LastCheckedDate DateTime,   \n";
_commandLine += "	@EligibilityStatus bit,\n";
_commandLine += "	@HighCostAmount Decimal,\n";
_commandLine += "	@HighCostStartDate SmallDateTime,\n";
_commandLine += "	@HighCostEndDate SmallDateTime,\n";
_commandLine += "	@LastTreatmentDate DateTime,\n";
_commandLine += "	@Amount1 Decimal,\n";
_commandLine += "	@StartDate1 SmallDateTime,  \n";
_commandLine += "	@EndDate1 SmallDateTime,\n";
_commandLine += "	@Used1 bit,\n";
_commandLine += "	@Amount2 Decimal,\n";
_commandLine += "	@StartDate2 SmallDateTime,  \n";
_commandLine += "	@EndDate2 SmallDateTime,\n";
_commandLine += "	@Used2 bit,\n";
_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
_commandLine += "	@RecordMessageHighcost tinyint,\n";
// @FKRegistered is the last parameter and must also appear last in both column lists below, so
// that the INSERT's VALUES line up with its columns.
_commandLine += "	@FKRegistered bit\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += ")  AS    \n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
_commandLine += "\n";
_commandLine += "		UPDATE SeFKPatientActor SET LastCheckedDate = @LastCheckedDate, EligibilityStatus = @EligibilityStatus, HighCostAmount = @HighCostAmount, \n";
_commandLine += "			HighCostStartDate = @HighCostStartDate, HighCostEndDate = @HighCostEndDate, LastTreatmentDate = @LastTreatmentDate, \n";
_commandLine += "			Amount1 = @Amount1, StartDate1 = @StartDate1, EndDate1 = @EndDate1, Used1 = @Used1, Amount2 = @Amount2, StartDate2 = @StartDate2, EndDate2 = @EndDate2, \n";
// Any column added to this procedure has to be set here and also listed in the INSERT; otherwise
// existing patients and new patients would be stored differently.
_commandLine += "			Used2 = @Used2, RecordMessageStartTreatment = @RecordMessageStartTreatment, RecordMessageHighcost = @RecordMessageHighcost, FKRegistered = @FKRegistered\n";
_commandLine += "		WHERE PatientActorID = @PatientActorID\n";
_commandLine += "	end\n";
_commandLine += "	else\n";
_commandLine += "	begin\n";
_commandLine += "\n";
_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighcost, FKRegistered)   \n";
_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighcost, @FKRegistered)   \n";
_commandLine += "\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
_commandLine += "RETURN\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }

        /// <summary>
        /// Extends the previous upsert with four more values, bringing the total to 22 parameters.
        /// Both branches write the new columns, and the final SELECT returns the full row.
        /// </summary>
        [OpusDB("UpdateSeFKPatient", 2680, OpusAppVer.Opus71, 2048, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2563)]
        public SP UpdateSeFKPatient2563()
        {
            SP SPDef = new SP("UpdateSeFKPatient", OpusAppVer.Opus71, 2048, "", OpusAppVer.Opus71, 2563);

			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateSeFKPatient(   \n";
_commandLine += "	@PatientActorID int,   \n";
_commandLine += "	@LastCheckedDate DateTime,   \n";
_commandLine += "	@EligibilityStatus bit,\n";
_commandLine += "	@HighCostAmount Decimal,\n";
_commandLine += "	@HighCostStartDate SmallDateTime,\n";
_commandLine += "	@HighCostEndDate SmallDateTime,\n";
_commandLine += "	@LastTreatmentDate DateTime,\n";
_commandLine += "	@Amount1 Decimal,\n";
_commandLine += "	@StartDate1 SmallDateTime,  \n";
_commandLine += "	@EndDate1 SmallDateTime,\n";
_commandLine += "	@Used1 bit,\n";
_commandLine += "	@Amount2 Decimal,\n";
_commandLine += "	@StartDate2 SmallDateTime,  \n";
_commandLine += "	@EndDate2 SmallDateTime,\n";
_commandLine += "	@Used2 bit,\n";
_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
_commandLine += "	@RecordMessageHighcost tinyint,\n";
_commandLine += "	@FKRegistered bit,\n";
// Like the other Decimal parameters, @StbAmountAvailable is decimal(18,0) and is rounded to a
// whole number. @StbValidFrom is a minute-precision SmallDateTime, while @StbValidTo is a full
// DateTime that keeps its seconds.
_commandLine += "	@StbAmountAvailable Decimal,\n";
_commandLine += "	@StbValidFrom SmallDateTime,\n";
_commandLine += "	@StbValidTo DateTime,\n";
// SQL Server silently truncates varchar procedure parameters that are longer than declared, so a
// 12-character @PatientStbId is stored as its first 10 characters.
_commandLine += "	@PatientStbId varchar(10)\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += ")  AS    \n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
_commandLine += "\n";
_commandLine += "		UPDATE SeFKPatientActor SET LastCheckedDate = @LastCheckedDate, EligibilityStatus = @EligibilityStatus, HighCostAmount = @HighCostAmount, \n";
_commandLine += "			HighCostStartDate = @HighCostStartDate, HighCostEndDate = @HighCostEndDate, LastTreatmentDate = @LastTreatmentDate, \n";
_commandLine += "			Amount1 = @Amount1, StartDate1 = @StartDate1, EndDate1 = @EndDate1, Used1 = @Used1, Amount2 = @Amount2, StartDate2 = @StartDate2, EndDate2 = @EndDate2, \n";
_commandLine += "			Used2 = @Used2, RecordMessageStartTreatment = @RecordMessageStartTreatment, RecordMessageHighcost = @RecordMessageHighcost, FKRegistered = @FKRegistered, \n";
_commandLine += "			StbAmountAvailable = @StbAmountAvailable, StbValidFrom = @StbValidFrom, StbValidTo = @StbValidTo, PatientStbId = @PatientStbId \n";
_commandLine += "		WHERE PatientActorID = @PatientActorID\n";
_commandLine += "	end\n";
_commandLine += "	else\n";
_commandLine += "	begin\n";
_commandLine += "\n";
_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighcost, FKRegistered,   \n";
// The INSERT column list and the VALUES list below must stay in the same order. Here the four new
// columns follow FKRegistered in both.
_commandLine += "			StbAmountAvailable, StbValidFrom, StbValidTo, PatientStbId)   \n";
_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighcost, @FKRegistered,   \n";
_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId)   \n";
_commandLine += "\n";
_commandLine += "	end\n";
_commandLine += "\n";
// The final SELECT * returns all columns of SeFKPatientActor, so any column added to the table
// also appears in this result without changing the procedure.
_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
_commandLine += "RETURN\n";


            SPDef.CommandLine = _commandLine;

            return SPDef;
        }



    }
}
