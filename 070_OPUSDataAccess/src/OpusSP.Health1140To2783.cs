/*
 * Builds the T-SQL text of versioned stored procedures and returns it without running anything.
 * Every method clears the shared _commandLine field, appends the script one line at a time, and
 * stores the result in a new SP. That SP carries the procedure name and the same
 * version-and-number pairs as the method's OpusDB attribute. Versions of one procedure chain
 * together: the first number of each version equals the second number of the one before it, as
 * SelectHealthFullByPatientID goes 0→1219→1221→1239. The scripts cover allocating customer
 * numbers, reading health records with their properties, fields and medicaments, setting the
 * NBHealth flag, and inserting or updating health fields and health records.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// OBS!!  If you ever get two metods with the same return number it is NOT a problem.
	/// What has to differ is the parameter list. 
	/// </summary>
	partial class OpusSP
	{
		[OpusDB("SelectNewCustomerNo", 135, OpusAppVer.Opus60, 1137, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1140)]
		public SP SelectNewCustomerNo1140()
		{
			SP sp=new SP("SelectNewCustomerNo", OpusAppVer.Opus60, 1137, "", OpusAppVer.Opus60, 1140);

			// The reset is needed because _commandLine is shared by all methods of the class.
			// Without it, this script would be appended to the text left by the previous call.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectNewCustomerNo\n";
			_commandLine += "@CustomerNo int out,\n";
			_commandLine += "@ActorType int,\n";
			_commandLine += "@Employee_ID int\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "CustomerNo\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "DECLARE @Max int\n";
			_commandLine += "DECLARE @Min int\n";
			_commandLine += "DECLARE @Employee_cursor CURSOR\n";
			_commandLine += "DECLARE @Patient_cursor CURSOR\n";
			_commandLine += "DECLARE @StartNo int\n";
			_commandLine += "DECLARE @Correct int\n";
			_commandLine += "DECLARE @Match bit\n";
			_commandLine += "DECLARE @LastNo int\n";
			_commandLine += "DECLARE @UseEmployee_ID int\n";
			_commandLine += "DECLARE @NoLimits bit\n";
			_commandLine += "DECLARE @Loop bit\n";
			_commandLine += "DECLARE @Passes int\n";
			_commandLine += "\n";
			// Actor types 1 and 2 start from the window 1..1000 and may take narrower limits from
			// NumberHolder. @StartNo minus @Correct is the number offered for a CustomerActor row
			// whose CustomerNo is NULL (2 - 1 = 1).
			_commandLine += "if(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "begin\n";
			_commandLine += "	SET @Max = 1000\n";
			_commandLine += "	SET @Min = 1\n";
			_commandLine += "	SET @StartNo = 2\n";
			_commandLine += "	SET @Correct = 1\n";
			_commandLine += "\n";
			_commandLine += "	SET @NoLimits = 0\n";
			_commandLine += "	SET @Match = 0\n";
			// Follows the UseEmployee_ID redirect chain from one NumberHolder row to the next. The
			// loop ends when a row has no redirect, when a row points to itself, or when no row
			// exists for the current employee (no limits). A cycle of two or more employees ends
			// after as many passes as there are rows, with @Match = 0.
			_commandLine += "	SET @Passes = (SELECT COUNT(*) FROM NumberHolder WHERE Type = 1)\n";
			_commandLine += "	WHILE (@Match = 0 AND @NoLimits = 0 AND @Passes >= 0)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Passes = @Passes - 1\n";
			_commandLine += "		SET @Employee_cursor = CURSOR LOCAL SCROLL FOR\n";
			// Only Type = 1 rows are read. @Employee_ID is overwritten as the chain is followed,
			// so after the loop it names the last employee visited.
			_commandLine += "		SELECT LastNo, MinNo, MaxNo, UseEmployee_ID FROM NumberHolder WHERE Type = 1 AND Employee_ID = @Employee_ID\n";
			_commandLine += "		OPEN @Employee_cursor\n";
			_commandLine += "		FETCH NEXT FROM @Employee_cursor INTO @LastNo, @Min, @Max, @UseEmployee_ID\n";
			// When the current employee has no row, the search switches to unlimited mode. @Match
			// stays 0, so the block further down resets the window to 1..1000, even if an earlier
			// pass in the chain had already loaded MinNo and MaxNo.
			_commandLine += "		if(@@FETCH_STATUS <> 0)\n";
			_commandLine += "			SET @NoLimits = 1\n";
			_commandLine += "		else\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			if(@UseEmployee_ID IS NULL)\n";
			_commandLine += "				SET @Match = 1\n";
			_commandLine += "			else\n";
			_commandLine += "			BEGIN\n";
			_commandLine += "				if(@UseEmployee_ID = @Employee_ID)\n";
			_commandLine += "					SET @Match = 1\n";
			_commandLine += "				else\n";
			_commandLine += "					SET @Employee_ID = @UseEmployee_ID\n";
			_commandLine += "			END\n";
			_commandLine += "		END\n";
			_commandLine += "	\n";
			_commandLine += "		CLOSE @Employee_cursor\n";
			_commandLine += "		DEALLOCATE @Employee_cursor\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			// If the matched row has NULL MaxNo or MinNo, that bound falls back to its default and
			// the window becomes unlimited, so it can move upward. For example, MinNo 500 with
			// MaxNo NULL gives the window 500..1000 in unlimited mode.
			_commandLine += "	if(@Max IS NULL)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Max = 1000\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "	if(@Min IS NULL)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Min = 1\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			// This branch is reached when the chain ended without finding a row, or when it used
			// up its passes inside a cycle. In both cases the employee's own limits are ignored.
			_commandLine += "	if(@Match = 0)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Max = 1000\n";
			_commandLine += "		SET @Min = 1\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "END\n";
			// Every other actor type searches downward from -1 with @Correct = -1. Its range is
			// always unlimited and is never read from NumberHolder. For a NULL CustomerNo, both
			// candidates work out to -1: -2 - (-1) and 0 + (-1).
			_commandLine += "else\n";
			_commandLine += "begin\n";
			_commandLine += "	SET @Max = -1\n";
			_commandLine += "	SET @Min = -1000\n";
			_commandLine += "	SET @StartNo = -2\n";
			_commandLine += "	SET @Correct = -1\n";
			_commandLine += "	SET @Match = 0\n";
			_commandLine += "	SET @NoLimits = 1\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "	SET @Loop = 1\n";
			// Each pass builds the candidate list for the current window. The loop repeats only
			// while no number has been chosen and @Loop is still 1.
			_commandLine += "	WHILE (@Loop = 1 AND (@CustomerNo = 0 OR @CustomerNo IS NULL))\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Patient_cursor = CURSOR LOCAL SCROLL FOR\n";
			// Candidates are one step below and one step above every existing CustomerActor
			// number, kept only if they are free and inside the window; UNION removes duplicates.
			// Example: window 1..1000 with 1, 2, 3 and 7 in use. Stepping below gives 6, and
			// stepping above gives 4 and 8; 0 is out of range and 2 and 3 are taken. So 4 is
			// chosen. Only existing rows produce candidates, so an empty CustomerActor table
			// yields none.
			_commandLine += "			SELECT  ISNULL(CustomerNo, @StartNo) - @Correct AS NewNumber\n";
			_commandLine += "			FROM CustomerActor\n";
			_commandLine += "			WHERE ISNULL(CustomerNo, @StartNo) - @Correct\n";
			_commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			// The range test subtracts @Correct too, so it checks the proposed value.
			_commandLine += "			AND ISNULL(CustomerNo, @StartNo) - @Correct BETWEEN @Min AND @Max\n";
			_commandLine += "			UNION\n";
			_commandLine += "			SELECT  ISNULL(CustomerNo, 0) + @Correct as NewNumber\n";
			_commandLine += "			FROM CustomerActor\n";
			_commandLine += "			WHERE ISNULL(CustomerNo, 0) + @Correct\n";
			_commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "			AND ISNULL(CustomerNo, 0) + @Correct BETWEEN @Min AND @Max\n";
			// Ascending order means the lowest value wins. For positive numbers that is the
			// smallest free gap; for negative numbers it is the candidate farthest below zero.
			_commandLine += "			ORDER BY NewNumber\n";
			_commandLine += "\n";
			_commandLine += "		OPEN @Patient_cursor\n";
			_commandLine += "		--Get the first one in the sorted list\n";
			_commandLine += "		FETCH NEXT FROM @Patient_cursor INTO @CustomerNo\n";
			// A failed FETCH leaves @CustomerNo at its previous value, so the loop condition still
			// sees 0 or NULL.
			_commandLine += "		if(@@FETCH_STATUS <> 0)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			--if(@NoLimits = 0)\n";
			_commandLine += "			--	SET @Loop = 0\n";
			_commandLine += "			--else\n";
			// An empty pass ends the loop unless the range is unlimited and the current window is
			// fully used, so that the moved window is searched next.
			_commandLine += "			if(@NoLimits = 0 OR NOT EXISTS(SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min AND @Max))\n";
			_commandLine += "				SET @Loop = 0		\n";
			_commandLine += "		END\n";
			_commandLine += "			\n";
			_commandLine += "\n";
			_commandLine += "		CLOSE @Patient_cursor\n";
			_commandLine += "		DEALLOCATE @Patient_cursor\n";
			_commandLine += "\n";
			// In unlimited mode the window slides by 1000 after every pass, and the old Max
			// becomes the new Min. Example: if 1..1000 is fully used, the pass finds nothing
			// because 1001 is out of range. The window does hold numbers, so the loop continues
			// with 1000..2000, where 1000 + 1 = 1001 becomes the candidate.
			_commandLine += "		if(@NoLimits = 1)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			SET @Min = @Max	\n";
			_commandLine += "			if(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "			begin SET @Max = @Max + 1000 end\n";
			_commandLine += "			else\n";
			_commandLine += "			begin SET @Max = @Max - 1000 end\n";
			_commandLine += "		END\n";
			// When a limited window has no free number, a severity 18 error is raised. @Loop is
			// already 0 at this point, so the loop ends and @CustomerNo keeps the value it came in
			// with.
			_commandLine += "		else if(@CustomerNo = 0 OR @CustomerNo IS NULL)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			RAISERROR ('All available patients number are used for this provider', 18, 1)\n";
			_commandLine += "		END\n";
			_commandLine += "				\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;

			return sp;
		}

		[OpusDB("SelectHealthFullByPatientID", 540, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1219)]
		public SP SelectHealthFullByPatientID1219()
		{
			SP sp=new SP("SelectHealthFullByPatientID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1219);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[SelectHealthFullByPatientID]\n";
			_commandLine += "@PatientID int,\n";
			_commandLine += "@GetDeleted bit\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "Table 		Health\n";
			_commandLine += "Table 1		HealthProp\n";
			_commandLine += "Table 2		HealthField\n";
			_commandLine += "Table 3		Medicament\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "\n";
			_commandLine += "Select * from Health where Patient_ID =  @PatientID AND Invalid = @GetDeleted order by HealthID DESC\n";
			_commandLine += "\n";
			// The same Health filter is repeated in a subquery here, so only properties of the
			// returned records come back. HealthField, by contrast, is returned in full.
			_commandLine += "Select * from HealthProp where Health_ID IN (Select HealthID from Health where Patient_ID =  @PatientID AND Invalid = @GetDeleted)\n";
			_commandLine += "\n";
			_commandLine += "Select * from HealthField order by HealthFieldType, Priority, InUse\n";
			_commandLine += "\n";
			// Joining with a comma and filtering in WHERE works as an inner join, so a
			// UseOfMedicament row with no matching Medicament is left out.
			_commandLine += "SELECT * FROM Medicament, UseOfMedicament \n";
			_commandLine += "WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID \n";
			_commandLine += "AND UseOfMedicament.Health_ID IN (Select HealthID from Health where Patient_ID =  @PatientID AND Invalid = @GetDeleted)\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;

			return sp;
		}


		[OpusDB("SelectHealthFullByPatientID", 540, OpusAppVer.Opus60, 1219, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1221)]
		public SP SelectHealthFullByPatientID1221()
		{
			SP sp=new SP("SelectHealthFullByPatientID", OpusAppVer.Opus60, 1219, "", OpusAppVer.Opus60, 1221);

			_commandLine = "";
			_commandLine +=" CREATE PROCEDURE [dbo].[SelectHealthFullByPatientID]\n";
			_commandLine +="@PatientID int,\n";
			_commandLine +="@GetDeleted bit,\n";
			_commandLine +="@GetLocked bit\n";
			_commandLine +="AS\n";
			_commandLine +="/*\n";
			_commandLine +="Returns:\n";
			_commandLine +="Table 		Health\n";
			_commandLine +="Table 1		HealthProp\n";
			_commandLine +="Table 2		HealthField\n";
			_commandLine +="Table 3		Medicament\n";
			_commandLine +="*/\n";
			_commandLine +="\n";
			_commandLine +="\n";
			_commandLine +="SET NOCOUNT ON;\n";
			_commandLine +="\n";
			_commandLine +="DECLARE @selectString VarChar(650)\n";
			_commandLine +="DECLARE @invalidString VarChar(20)\n";
			_commandLine +="\n";
			_commandLine +="IF(@GetDeleted = 1)\n";
			// With @GetDeleted = 1 this clause matches no row. #tempHealth and the two sets built
			// from it are then empty, and only HealthField is filled.
			_commandLine +="    SET @invalidString = ' AND 1 = 0 '\n";
			_commandLine +="ELSE\n";
			// ' AND Invalid = 0 ' is 17 characters, which fits the declared VarChar(20).
			_commandLine +="    SET @invalidString = ' AND Invalid = 0 '\n";
			_commandLine +="\n";
			// Locked rows are either signed or registered more than one day boundary ago; unlocked
			// rows are unsigned and registered today. Because the test here is > 1, an unsigned
			// row registered yesterday (DATEDIFF 1) falls into neither set.
			_commandLine +="IF(@GetLocked = 1)\n";
			// VarChar(11) fits any int; the longest, -2147483648, is exactly 11 characters.
			_commandLine +="    SET @selectString = 'SELECT  * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(11), @PatientID) + @invalidString +' AND (not SignDate is null OR DATEDIFF(day,  RegDate,  GetDate()) > 1)  order by HealthID DESC'\n";
			_commandLine +="ELSE\n";
			_commandLine +="    SET @selectString = 'SELECT * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(11), @PatientID) + @invalidString + ' AND SignDate is null AND DATEDIFF(day, RegDate,  GetDate()) = 0  order by HealthID DESC'\n";
			_commandLine +="\n";
			// SELECT INTO sends no rows to the caller, so this SELECT produces the first result
			// set.
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM #tempHealth '\n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM HealthProp WHERE Health_ID IN (SELECT HealthID FROM #tempHealth) ' \n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM HealthField order by HealthFieldType, Priority, InUse ' \n";
			_commandLine +="\n";
			// The medicament columns are named instead of using *, so the fourth set carries only
			// these five columns.
			_commandLine +="SET @selectString = @selectString + '  SELECT UseOfMedicamentID, Health_ID, Medicament_ID, MedicamentName, CS_MedicamentName FROM Medicament, UseOfMedicament  WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID AND UseOfMedicament.Health_ID IN (Select HealthID FROM #tempHealth) '\n";
			_commandLine +="\n";
			_commandLine +="EXEC(@selectString) \n";
			_commandLine +="\n";
			_commandLine +="RETURN\n";

			sp.CommandLine = _commandLine;

			return sp;
		}

		[OpusDB("SelectHealthFullByPatientID", 540, OpusAppVer.Opus60, 1221, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1239)]
		public SP SelectHealthFullByPatientID1239()
		{
			SP sp=new SP("SelectHealthFullByPatientID", OpusAppVer.Opus60, 1221, "", OpusAppVer.Opus60, 1239);

			_commandLine = "";
			_commandLine +=" CREATE PROCEDURE [dbo].[SelectHealthFullByPatientID]\n";
			_commandLine +="@PatientID int,\n";
			_commandLine +="@GetDeleted bit,\n";
			_commandLine +="@GetLocked bit\n";
			_commandLine +="AS\n";
			_commandLine +="/*\n";
			_commandLine +="Returns:\n";
			_commandLine +="Table 		Health\n";
			_commandLine +="Table 1		HealthProp\n";
			_commandLine +="Table 2		HealthField\n";
			_commandLine +="Table 3		Medicament\n";
			_commandLine +="*/\n";
			_commandLine +="\n";
			_commandLine +="\n";
			_commandLine +="SET NOCOUNT ON;\n";
			_commandLine +="\n";
			_commandLine +="DECLARE @selectString VarChar(650)\n";
			_commandLine +="DECLARE @invalidString VarChar(20)\n";
			_commandLine +="\n";
			_commandLine +="IF(@GetDeleted = 1)\n";
			// A blank string is used rather than NULL. Concatenating NULL would turn the whole
			// query string into NULL, while blank text adds no condition.
			_commandLine +="    SET @invalidString = '  '\n";
			_commandLine +="ELSE\n";
			_commandLine +="    SET @invalidString = ' AND Invalid = 0 '\n";
			_commandLine +="\n";
			_commandLine +="IF(@GetLocked = 1)\n";
			_commandLine +="    SET @selectString = 'SELECT  * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(11), @PatientID) + @invalidString +' AND (not SignDate is null OR DATEDIFF(day,  RegDate,  GetDate()) > 0)  order by HealthID DESC'\n";
			_commandLine +="ELSE\n";
			_commandLine +="    SET @selectString = 'SELECT * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(11), @PatientID) + @invalidString + ' AND SignDate is null AND DATEDIFF(day, RegDate,  GetDate()) = 0  order by HealthID DESC'\n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM #tempHealth '\n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM HealthProp WHERE Health_ID IN (SELECT HealthID FROM #tempHealth) ' \n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT * FROM HealthField order by HealthFieldType, Priority, InUse ' \n";
			_commandLine +="\n";
			_commandLine +="SET @selectString = @selectString + '  SELECT UseOfMedicamentID, Health_ID, Medicament_ID, MedicamentName, CS_MedicamentName FROM Medicament, UseOfMedicament  WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID AND UseOfMedicament.Health_ID IN (Select HealthID FROM #tempHealth) '\n";
			_commandLine +="\n";
			_commandLine +="EXEC(@selectString) \n";
			_commandLine +="\n";
			_commandLine +="RETURN\n";

			sp.CommandLine = _commandLine;
			sp.CommandLine = _commandLine;

			return sp;
		}

		/// <summary>
		/// Upserts the NBHealth flag for one actor. If no PatientActor row exists, it inserts one
		/// with only ActorID and NBHealth set; otherwise it updates the flag in place.
		/// </summary>
		[OpusDB("UpdateNBHealth", 556, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1142)]
		public SP UpdateNBHealth1142()
		{
			SP sp=new SP("UpdateNBHealth", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1142);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[UpdateNBHealth]\n";
			_commandLine += "(\n";
			_commandLine += "		@DentalActorID int,\n";
			_commandLine += "		@NBHealth bit\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS\n";
			_commandLine += "	SET NOCOUNT ON 	\n";
			_commandLine += "\n";
			_commandLine += "	if not exists(select ActorID from PatientActor where ActorID = @DentalActorID) BEGIN\n";
			_commandLine += "		INSERT INTO PatientActor (ActorID, NBHealth) VALUES(@DentalActorID, @NBHealth)\n";
			_commandLine += "	END\n";
			_commandLine += "	else begin\n";
			_commandLine += "	update PatientActor set NBHealth = @NBHealth where ActorID = @DentalActorID\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "return\n";

			sp.CommandLine = _commandLine;

			return sp;
		}
		

		
		/// <summary>
		/// Takes the flag from the data instead of from a parameter: NBHealth becomes the Cave
		/// value of the patient's valid Health record with the highest HealthID. The same upsert
		/// then follows. If the patient has no valid record, the subquery yields NULL and NULL is
		/// written.
		/// </summary>
		[OpusDB("UpdateNBHealth", 556, OpusAppVer.Opus60, 1142, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1147)]
		public SP UpdateNBHealth1147()
		{
			SP sp=new SP("UpdateNBHealth", OpusAppVer.Opus60, 1142, "", OpusAppVer.Opus60, 1147);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[UpdateNBHealth]\n";
			_commandLine += "(\n";
			_commandLine += "		@DentalActorID int\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			_commandLine += "AS\n";
			_commandLine += "	SET NOCOUNT ON 	\n";
			_commandLine += "\n";
			_commandLine += "	declare @NBHealth bit\n";
			_commandLine += "\n";
			_commandLine += "	set @NBHealth=(select Cave from Health where HealthID = (select Max(HealthID) from Health where Invalid = 0 and Patient_ID = @DentalActorID ))\n";
			_commandLine += "	--print @NBHealth\n";
			_commandLine += "\n";
			// Sends that highest HealthID back to the caller as a one-column result set, which is
			// NULL when there is none.
			_commandLine += "	select Max(HealthID) from Health where invalid = 0 and Patient_ID = @DentalActorID\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	if not exists(select ActorID from PatientActor where ActorID = @DentalActorID) BEGIN\n";
			_commandLine += "		INSERT INTO PatientActor (ActorID, NBHealth) VALUES(@DentalActorID, @NBHealth)\n";
			_commandLine += "	END\n";
			_commandLine += "	else begin\n";
			_commandLine += "	update PatientActor set NBHealth = @NBHealth where ActorID = @DentalActorID\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "return\n";

			sp.CommandLine = _commandLine;

			return sp;
		}


		/// <summary>
		/// Inserts one HealthField row and returns it by its new identity. CreationDate is set to
		/// the current time when none is given.
		/// </summary>
		[OpusDB("InsertHealthField", 210, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1142)]
		public SP InsertHealthField1142()
		{
			SP sp=new SP("InsertHealthField", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1142);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertHealthField\n";
			_commandLine += "(\n";
			_commandLine += "@Priority tinyint,\n";
			_commandLine += "@FieldName varchar(30),\n";
			_commandLine += "@GenCave bit,\n";
			_commandLine += "@Code int,\n";
			_commandLine += "@IsStandard bit,\n";
			_commandLine += "@HealthFieldType tinyint,\n";
			_commandLine += "@InUse bit,\n";
			_commandLine += "@CreationDate smalldatetime = null\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "if (@CreationDate is null)  set @CreationDate = getDate()\n";
			_commandLine += "Insert    HealthField ( Priority,FieldName , GenCave , Code , IsStandard ,  \n";
			_commandLine += "HealthFieldType , InUse , CreationDate)\n";
			_commandLine += "Values(@Priority,@FieldName, @GenCave,@Code, @IsStandard,  \n";
			_commandLine += "@HealthFieldType,@InUse, @CreationDate)\n";
			_commandLine += "\n";
			_commandLine += "Select * from HealthField where HealthFieldID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;

			return sp;
		}

        [OpusDB("InsertHealthField", 210, OpusAppVer.Opus60, 1142, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2783)]
        public SP InsertHealthField2783() {
            SP sp = new SP("InsertHealthField", OpusAppVer.Opus60, 1142, "", OpusAppVer.Opus71, 2783);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[InsertHealthField]\n";
            _commandLine += "(\n";
            _commandLine += "@Priority tinyint,\n";
            _commandLine += "@FieldName varchar(300),\n";
            _commandLine += "@GenCave bit,\n";
            _commandLine += "@Code int,\n";
            _commandLine += "@IsStandard bit,\n";
            _commandLine += "@HealthFieldType tinyint,\n";
            _commandLine += "@InUse bit,\n";
            _commandLine += "@CreationDate smalldatetime = null\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "if (@CreationDate is null)  begin\n";
            _commandLine += "	set @CreationDate = getDate()\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // The new code is ten above the current highest, so a MAX of 120 gives 130. On an
            // empty table MAX is NULL, so @Code stays NULL.
            _commandLine += "if(@Code is null) begin\n";
            _commandLine += "	declare @currentCode int\n";
            _commandLine += "	set @currentCode = (Select MAX(Code) from HealthField)\n";
            _commandLine += "	set @Code = @CurrentCode + 10\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "Insert    HealthField ( Priority,FieldName , GenCave , Code , IsStandard ,  \n";
            _commandLine += "HealthFieldType , InUse , CreationDate)\n";
            _commandLine += "Values(@Priority,@FieldName, @GenCave,@Code, @IsStandard,  \n";
            _commandLine += "@HealthFieldType,@InUse, @CreationDate)\n";
            _commandLine += "\n";
            _commandLine += "Select * from HealthField where HealthFieldID = @@IDENTITY\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

		/// <summary>
		/// Updates every column of one HealthField row under a timestamp check, then returns the
		/// row as it is now stored.
		/// </summary>
		[OpusDB("UpdateHealthField", 720, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2783)]
		public SP UpdateHealthField2783()
		{
			SP sp=new SP("UpdateHealthField", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2783);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdateHealthField\n";
			_commandLine += "(\n";
			_commandLine += "@HealthFieldID int,\n";
			_commandLine += "@TS_HealthField timestamp,\n";
			_commandLine += "@Priority tinyint,\n";
			_commandLine += "@FieldName varchar(300),\n";
			_commandLine += "@GenCave bit,\n";
			_commandLine += "@Code int,\n";
			_commandLine += "@IsStandard bit,\n";
			_commandLine += "@HealthFieldType tinyint,\n";
			_commandLine += "@InUse bit,\n";
			_commandLine += "@CreationDate smalldatetime = null\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			// A NULL @CreationDate is not stored as NULL; instead it replaces the stored date with
			// the current time.
			_commandLine += "if (@CreationDate is null)  set @CreationDate = getDate()\n";
			_commandLine += "UPDATE    HealthField\n";
			_commandLine += "SET       Priority = @Priority,FieldName = @FieldName, GenCave = @GenCave,  \n";
			_commandLine += "Code = @Code, IsStandard = @IsStandard, HealthFieldType =  \n";
			_commandLine += "@HealthFieldType, InUse = @InUse, CreationDate = @CreationDate\n";
			// The timestamp match makes the update conditional. If the row has changed since the
			// caller read TS_HealthField, no row is updated and the SELECT below returns the
			// unchanged row. The rows-affected count is reported because NOCOUNT is OFF.
			_commandLine += "WHERE HealthFieldID = @HealthFieldID AND TS_HealthField =@TS_HealthField\n";
			_commandLine += "\n";
			_commandLine += "Select * from HealthField where HealthFieldID = @HealthFieldID\n";

			sp.CommandLine = _commandLine;

			return sp;
		}

		/// <summary>
		/// Inserts one Health record and passes its new identity to SelectHealth, whose output
		/// becomes this procedure's result.
		/// </summary>
		[OpusDB("InsertHealth", 200, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2007)]
		public SP InsertHealth2007()
		{
			SP sp=new SP("InsertHealth", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2007);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[InsertHealth]\n";
			_commandLine += "(\n";
			_commandLine += "@Patient_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@User_ID int,\n";
			_commandLine += "@RegDate smalldatetime,\n";
			_commandLine += "@SignEmployee_ID int,\n";
			_commandLine += "@SignDate smalldatetime,\n";
			_commandLine += "@MedicalTreatment bit          = null,\n";
			_commandLine += "@MTNotes varchar(400)         = null,\n";
			_commandLine += "@StateOfHealth tinyint         = null,\n";
			_commandLine += "@Cave bit,\n";
			_commandLine += "@UseOfMedication varchar(500) = null,\n";
			_commandLine += "@Pregnant varchar(10)         = null,\n";
			_commandLine += "@LastTreatment varchar(15)    = null,\n";
			_commandLine += "@VisitCause varchar(200)      = null,\n";
			_commandLine += "@Notes varchar(2000)          = null,\n";
			_commandLine += "@Locked bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			// Only RegDate gets a default. SignDate is stored as passed, so a NULL leaves the
			// record unsigned, which is what the locked test in SelectHealthFullByPatientID
			// checks.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO Health\n";
			_commandLine += "                       (Patient_ID, Employee_ID, User_ID,  \n";
			_commandLine += "RegDate, SignEmployee_ID, SignDate, MedicalTreatment, MTNotes,  \n";
			_commandLine += "StateOfHealth, Cave,\n";
			_commandLine += "                       UseOfMedication, Pregnant, LastTreatment,  \n";
			_commandLine += "VisitCause, Notes, Locked)\n";
			_commandLine += "VALUES     (@Patient_ID, @Employee_ID, @User_ID, @RegDate,  \n";
			_commandLine += "@SignEmployee_ID, @SignDate, @MedicalTreatment, @MTNotes,\n";
			_commandLine += "                       @StateOfHealth, @Cave, @UseOfMedication, @Pregnant,  \n";
			_commandLine += "@LastTreatment, @VisitCause, @Notes, @Locked)\n";
			_commandLine += "\n";
			_commandLine += "EXEC SelectHealth @@Identity\n";
			sp.CommandLine = _commandLine;

			return sp;
		}		
	}
}
