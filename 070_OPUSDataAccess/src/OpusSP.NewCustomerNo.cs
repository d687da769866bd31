/*
 * Builds the T-SQL text of five stored procedures, each returned as an SP object that carries the
 * script in its CommandLine. Every method resets the shared _commandLine field, appends the CREATE
 * PROCEDURE script line by line and hands it over. SelectNewCustomerNo is the core: it picks a
 * free CustomerNo for a responsible employee, or a negative number for other actor types.
 * SelectNewCustomerNoImport, UpdateCustomerNoImport and InsertPatient EXEC SelectNewCustomerNo, so
 * it must exist in the database by the time they run. InsertPatient and InsertPatientIs end by
 * running SelectPatientByID for the new actor.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{

		[OpusDB("SelectNewCustomerNo", 135, OpusAppVer.Opus60, 1346, OPUS.Main.OpusBuild.General)]
		public SP SelectNewCustomerNo()
		{
			// The constructor repeats the name, app version and number given in the OpusDB
			// attribute above. Changing one without the other leaves the two out of step.
			SP sp = new SP("SelectNewCustomerNo", OpusAppVer.Opus60, 1346, "");

			// _commandLine is a class field that every script method in this class writes to.
			// Clearing it first keeps the previous method's script out of this one.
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
			_commandLine += "\n";
			_commandLine += "DECLARE @Max int\n";
			_commandLine += "DECLARE @Min int\n";
			_commandLine += "DECLARE @Employee_cursor CURSOR\n";
			_commandLine += "DECLARE @Patient_cursor CURSOR\n";
			_commandLine += "DECLARE @StartNo int\n";
			_commandLine += "DECLARE @Correct int\n";
			_commandLine += "DECLARE @Match bit\n";
			_commandLine += "DECLARE @UseEmployee_ID int\n";
			_commandLine += "DECLARE @Loop bit\n";
			_commandLine += "DECLARE @Passes int\n";

			_commandLine += "DECLARE @CustomerExist int\n";
			_commandLine += "DECLARE @OrderNumber int\n";
			_commandLine += "\n";

			_commandLine += "\n";
			_commandLine += " /*****************************************************************************************************************************************\n";
			_commandLine += "  SelectNewCustomerNo Part One\n";
			_commandLine += "  \n";
			_commandLine += "  NOTES:\n";
			_commandLine += "\tSProc redesigned by Anders och Lena 2008-12-10 \n";
			_commandLine += "\n";
			_commandLine += "  INPUTS: \n";
			_commandLine += "\t@ActorType\n";
			_commandLine += "\t@Employee_ID\n";
			_commandLine += "\n";
			_commandLine += " OUTPUTS:\n";
			_commandLine += "\t@Max\n";
			_commandLine += "\t@Min\n";
			_commandLine += "\t@StartNo\n";
			_commandLine += "\t@Correct\n";
			_commandLine += "\n";
			_commandLine += "  PURPOSE: (For Part One)\n";
			_commandLine += "\tFör behandlare:\n";
			_commandLine += "\t\tAtt kontrollera om viss behandlare använder annan behandlares (@UseEmployee_ID) nummerserie\n";
			_commandLine += "\t\tAtt läsa hur vald nummerserie har definierats (@Max, @Min) för viss behandlare (@Employee_ID) ur tabellen NumberHolder\n";
			_commandLine += "\tFör andra:\n";
			_commandLine += "\t\tAtt sätta lämpligt intervall på nummerserie (@Max, @Min)\n";
			_commandLine += "\n";
			_commandLine += "\tFör alla:\n";
			_commandLine += "\t\tVärde på @Max och @Min används sedan i 'Part Two' för att hitta ledigt CustomerNo\n";
			_commandLine += "\n";
			_commandLine += "  RULES:\n";
			_commandLine += "\tOM (@ActorType = 1 or @ActorType = 2) OCH\n";
			_commandLine += "\t\t@Employee_ID = NULL\n";
			_commandLine += "\t\t@Employee_ID saknas i tabellen NumberHolder\n";
			_commandLine += "\t\t@Min IS NULL\n";
			_commandLine += "\t\t@Max IS NULL\n";
			_commandLine += "\n";
			_commandLine += "\t\tDÅ GÄLLER:\n";
			_commandLine += "\t\t\t@Min = 1000\n";
			_commandLine += "\t\t\t@Max = (SELECT ISNULL(MAX(CustomerNo),0) + 1 FROM CustomerActor WHERE CustomerNo > 0)\n";
			_commandLine += "\n";
			_commandLine += "\tOM (NOT (@ActorType = 1 or @ActorType = 2))\n";
			_commandLine += "\t\tDÅ GÄLLER:\n";
			_commandLine += "\t\tSET @Max = -1\n";
			_commandLine += "\t\tSET @Min =  (SELECT ISNULL(MIN(CustomerNo),0) - 1 FROM CustomerActor WHERE CustomerNo < 0 AND CustomerNo <> -32000 AND CustomerNo <> -32001)\n";
			_commandLine += "\n";
			_commandLine += "\tANNARS\n";
			_commandLine += "\t\tData från SELECT MinNo, MaxNo, UseEmployee_ID FROM NumberHolder WHERE Type = 1 AND Employee_ID = @Employee_ID\n";
			_commandLine += "\n";
			_commandLine += " *********************************************************************************************************************************************************/\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// Actor types 1 and 2 get positive numbers, optionally limited by a NumberHolder
			// series. Every other type falls to the ELSE branch and gets negative numbers.
			_commandLine += "IF(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "\tBEGIN\n";
			_commandLine += "\n";
			_commandLine += "\t\t-- Defaults\n";
			// ISNULL makes @Max equal to 1 when there are no positive numbers yet. With 4321 as
			// the highest positive number, the default range is 1000..4322.
			_commandLine += "\t\tSET @Max = (SELECT ISNULL(MAX(CustomerNo),0) + 1 FROM CustomerActor WHERE CustomerNo > 0)\n";
			_commandLine += "\t\tSET @Min = 1000\n";
			_commandLine += "\t\tSET @Correct = 1\n";
			_commandLine += "\n";
			_commandLine += "\t\t-- Looping\n";
			_commandLine += "\t\tSET @Match = 0\t-- Local looping only, kollar om @Employee_ID = NULL eller saknas i tabellen NumberHolder\n";
			_commandLine += "\n";
			// The loop checks @Passes before decrementing it. With three Type 1 rows the checks
			// see 3, 2, 1 and 0, so there are at most four fetches.
			_commandLine += "\t\tSET @Passes = (SELECT COUNT(*) FROM NumberHolder WHERE Type = 1)\n";
			_commandLine += "\t\tWHILE (@Match = 0 AND @Passes >= 0)\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\n";
			// The cursor is re-opened on each pass because @Employee_ID may have been replaced by
			// a linked provider's ID. A chain of links is followed one step per pass, and a cycle
			// of links (A uses B, B uses A) ends after as many passes as there are rows, with @Match = 0.
			_commandLine += "\t\t\t\tSET @Passes = @Passes - 1\n";
			_commandLine += "\t\t\t\tSET @Employee_cursor = CURSOR LOCAL SCROLL FOR\n";
			_commandLine += "\t\t\t\tSELECT MinNo, MaxNo, UseEmployee_ID FROM NumberHolder WHERE Type = 1 AND Employee_ID = @Employee_ID\n";
			_commandLine += "\t\t\t\tOPEN @Employee_cursor\n";
			// When no row matches, FETCH leaves @Min, @Max and @UseEmployee_ID as they were. On
			// the first pass @UseEmployee_ID is still NULL from its declaration, so a NULL or
			// unknown @Employee_ID ends the loop with the defaults set above.
			_commandLine += "\t\t\t\tFETCH NEXT FROM @Employee_cursor INTO @Min, @Max, @UseEmployee_ID\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t\t/***** Här hanteras kopplade nummerserier, @UseEmployee_ID kollas *****/\n";
			_commandLine += "\t\t\t\tIF(@UseEmployee_ID IS NULL) -- Avänder sin egen nummerserie. (Egen nummerserie kan vara odefinerad i tabellen NumberHolder dvs Max = NULL och Min = NULL)\n";
			_commandLine += "\t\t\t\t\tSET @Match = 1\t\t\t-- Kan vara NULL om SELECT ej returnerar rad tex då @Employee_ID = NULL ellr @Employee_ID saknas i tabellen NumberHolder\n";
			_commandLine += "\t\t\t\tELSE\n";
			_commandLine += "\t\t\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\t\t\tIF(@UseEmployee_ID = @Employee_ID) -- Avänder sin egen nummerserie.\n";
			_commandLine += "\t\t\t\t\t\t\tSET @Match = 1\n";
			_commandLine += "\t\t\t\t\t\tELSE\n";
			// After this hop the next pass reads the linked employee's row. If that row is
			// missing, @UseEmployee_ID still equals the new @Employee_ID, so @Match becomes 1 and
			// the limits fetched for the previous employee stay in place.
			_commandLine += "\t\t\t\t\t\t\tSET @Employee_ID = @UseEmployee_ID -- Avänder någon annan behandlares nummerserie *** OBS, Då VILL vi läsa cursorn IGEN ****\n";
			_commandLine += "\t\t\t\t\tEND\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t\tCLOSE @Employee_cursor\n";
			_commandLine += "\t\t\t\tDEALLOCATE @Employee_cursor\n";
			_commandLine += "\n";
			_commandLine += "\t\t\tEND --WHILE\n";
			_commandLine += "\n";
			// @Match can only still be 0 here after the pass budget ran out while following links.
			// The limits are then cleared and replaced by the defaults below.
			_commandLine += "\t\tIF(@Match = 0) -- Om @Employee_ID = NULL eller saknas i tabellen NumberHolder\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @Max = NULL\n";
			_commandLine += "\t\t\t\tSET @Min = NULL\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\n";
			// The NumberHolder row may define only one end. A row with MinNo 2000 and MaxNo NULL
			// gets @Max from the current highest positive number plus one.
			_commandLine += "\t\tIF(@Min IS NULL) -- @Min kan sättas till null direkt från tabellen NumberHolder, dvs då @Match = 1\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @Min = 1000\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\n";
			_commandLine += "\t\tIF(@Max IS NULL) -- @Max kan sättas till null direkt från tabellen NumberHolder, dvs då @Match = 1\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @Max = (SELECT ISNULL(MAX(CustomerNo),0) + 1 FROM CustomerActor WHERE CustomerNo > 0)\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\n";
			// With the default @Min of 1000 and a highest positive number of 500, @Max is 501 and
			// this error fires. This RETURN ends the procedure with @CustomerNo unassigned.
			_commandLine += "\t\tIF(@Min > @Max)\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tRAISERROR ('@Min > @Max', 18, 1) --Maybe Max(CustomerActor) + 1 < 1000\n";
			_commandLine += "\t\t\t\tRETURN\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\n";
			// For positive ranges the search in part two treats the lowest number of the range as
			// the fallback candidate.
			_commandLine += "\t\tSET @StartNo = @Min\n";
			_commandLine += "\n";
			_commandLine += "\tEND\n";
			_commandLine += "\n";
			_commandLine += "ELSE\t-- \tNOT (@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "\tBEGIN\n";
			// Example: with existing negative numbers -2, -3 and -5, @Min becomes -6 and the range
			// is -6..-1. The two excluded values are never the basis for @Min.
			_commandLine += "\t\tSET @Max = -1\n";
			_commandLine += "\t\tSET @Min = (SELECT ISNULL(MIN(CustomerNo),0) - 1 FROM CustomerActor WHERE (CustomerNo < 0 AND CustomerNo <> -32000 AND CustomerNo <> -32001 ))\n";
			_commandLine += "\t\tSET @StartNo = -2\n";
			// A @Correct of -1 flips the offsets in the gap search below. The part that subtracts
			// @Correct then looks one above each used number, and the part that adds it looks one
			// below.
			_commandLine += "\t\tSET @Correct = -1\n";
			_commandLine += "\tEND\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += " /*******************************************************************************************************\n";
			_commandLine += " SelectNewCustomerNo Part Two\n";
			_commandLine += "\n";
			_commandLine += "\tINPUTS:\n";
			_commandLine += "\t\t@Max\n";
			_commandLine += "\t\t@Min\n";
			_commandLine += "\t\t@StartNo\n";
			_commandLine += "\t\t@Correct\n";
			_commandLine += "\n";
			_commandLine += "\tOUTPUTS:\n";
			_commandLine += "\t\t@CustomerNo\n";
			_commandLine += "\n";
			_commandLine += "\tPURPOSE:\n";
			_commandLine += "\t\tSök i CustomerActor tabellen efter första lediga CustomerNo mellan @Min och @Max\n";
			_commandLine += "\n";
			_commandLine += "\tRULES:\n";
			_commandLine += "\t\tOM ingen behandlare hittas (Ny?)\n";
			_commandLine += "\t\t\tDÅ GÄLLER:\n";
			_commandLine += "\t\t\t@CustomerNo = (SELECT ISNULL(MAX(CustomerNo),0) + 1 FROM CustomerActor WHERE CustomerNo > 0)\n";
			_commandLine += "\n";
			_commandLine += "\t\tOM behandlare finns men det valda intervallet innehåller inga lediga nummer\n";
			_commandLine += "\t\t\tDÅ GÄLLER:\n";
			_commandLine += "\t\t\tRAISERROR ('All available patients number are used for this provider', 18, 1)\n";
			_commandLine += "\n";
			_commandLine += "\t\tANNARS\n";
			_commandLine += "\t\t\tReturnera första lediga nummer\n";
			_commandLine += "************************************************************************************************************/\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "/**** Här söks i CustomerActor tabellen efter första lediga CustomerNo mellan @Min och @Max (OBS här gäller >= @Min och <= @Max, inte > @Min och < @Max) ***/\n";
			_commandLine += "\n";
			// @Loop decides whether the cursor search runs. The fast path below sets @CustomerNo
			// directly and leaves @Loop at 0.
			_commandLine += "SET @Loop = 0 -- Local looping only\n";
			_commandLine += "\n";
			_commandLine += "IF(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "\tBEGIN\n";
			// Example: in range 1000..2000 with 1500 as the highest used number, @CustomerNo
			// becomes 1501 and is returned without the cursor. MAX over no rows gives NULL, which
			// is handled two steps down.
			_commandLine += "\t\tSET @CustomerNo = (SELECT MAX(CustomerNo) + 1 FROM CustomerActor WHERE CustomerNo BETWEEN @Min AND @Max)\n";
			// Reaching @Max sends the search to the cursor. For example, a highest used number of
			// 1999 gives 2000, which equals @Max, so the gap search runs even though 2000 itself
			// is free.
			_commandLine += "\t\tIF @CustomerNo >= @Max\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @Loop = 1\n";
			_commandLine += "\t\t\t\tSET @CustomerNo = 0\n";
			_commandLine += "\t\t\tEND\n";
			// NULL means no number in the range is used yet, so the range's lowest number is
			// returned directly. The 0 set in the step above is not NULL, so that case does not
			// reach here.
			_commandLine += "\t\tIF @CustomerNo IS NULL\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @Loop = 0\n";
			_commandLine += "\t\t\t\tSET @CustomerNo = @Min\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\tEND\n";
			_commandLine += "ELSE\n";
			_commandLine += "\tBEGIN\n";
			// Negative numbers always go through the gap search.
			_commandLine += "\t   SET @Loop = 1\n";
			_commandLine += "\tEND\n";
			_commandLine += "\n";
			// @Loop is set to 0 inside the body whatever the outcome, so this WHILE runs its body
			// at most once.
			_commandLine += "WHILE (@Loop = 1)\t\t\n";
			_commandLine += "\tBEGIN\n";
			_commandLine += "\t\t\n";
			// The candidates are unused numbers inside the range that sit one step from a used
			// number, plus @StartNo if unused. Example with range 1000..1005 and used numbers
			// 1000, 1001 and 1003: 999 is out of range, 1000 is used, and the candidates are 1002
			// and 1004, so 1002 is picked.
			_commandLine += "\t\tSET @Patient_cursor = CURSOR LOCAL SCROLL FOR\n";
			_commandLine += "\t\t\t\n";
			_commandLine += "\t\tSELECT\n";
			// The first UNION part filters on CustomerNo - @Correct in range, the value it returns.
			_commandLine += "\t\t\tISNULL(CustomerNo, @StartNo) - @Correct AS NewNumber,\n";
			_commandLine += "\t\t\t(SELECT TOP 1 actorid from patientActor) as customerExist,\n";
			_commandLine += "\t\t\tISNULL(CustomerNo, @StartNo) - @Correct AS OrderNumber\n";
			_commandLine += "\t\tFROM\n";
			_commandLine += "\t\t\tCustomerActor\n";
			_commandLine += "\t\tWHERE\n";
			_commandLine += "\t\t\tCustomerNo - @Correct NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "\t\tAND\n";
			_commandLine += "\t\t\tCustomerNo - @Correct BETWEEN @Min AND @Max\n";
			_commandLine += "\n";
			_commandLine += "\t\tUNION\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT\n";
			// This part gives the step on the other side of each used number. Together with the
			// part above, a gap next to any used number is found whichever side it is on.
			_commandLine += "\t\t\tISNULL(CustomerNo, @StartNo) + @Correct as NewNumber,\n";
			_commandLine += "\t\t\t(SELECT TOP 1 actorid from patientActor) as customerExist,\n";
			_commandLine += "\t\t\tISNULL(CustomerNo, @StartNo) + @Correct as OrderNumber\n";
			_commandLine += "\t\tFROM\n";
			_commandLine += "\t\t\tCustomerActor\n";
			_commandLine += "\t\tWHERE\n";
			_commandLine += "\t\t\tCustomerNo + @Correct NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "\t\tAND\n";
			_commandLine += "\t\t\tCustomerNo + @Correct BETWEEN @Min AND @Max\n";
			_commandLine += "\n";
			_commandLine += "\t\tUNION\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT\n";
			// This part has no FROM, so it yields at most one row. Its WHERE checks only that
			// @StartNo is not among the used numbers in the range.
			_commandLine += "\t\t\t@StartNo  AS NewNumber,\n";
			_commandLine += "\t\t\t(SELECT TOP 1 actorid from patientActor) as customerExist,  --- NULL as customerExist\n";
			_commandLine += "\t\t\t@StartNo AS OrderNumber\n";
			_commandLine += "\t\tWHERE\n";
			_commandLine += "\t\t\t@StartNo NOT IN(SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "\n";
			// Ascending order plus a single FETCH picks the lowest candidate. In a negative range
			// that is the most negative free number, e.g. -6 for the range -6..-1 with -2, -3 and
			// -5 used.
			_commandLine += "\t\tORDER BY OrderNumber\n";
			_commandLine += "\n";
			_commandLine += "\t\tOPEN @Patient_cursor\n";
			_commandLine += "\n";
			_commandLine += "\t\t--Get the first one in the sorted list\n";
			// Clearing @CustomerNo first makes an empty cursor recognisable: a FETCH that finds no
			// row leaves the variable NULL instead of holding the 0 or earlier value.
			_commandLine += "\t\tSET @CustomerNo = NULL\n";
			_commandLine += "\t\tFETCH NEXT FROM @Patient_cursor INTO @CustomerNo, @CustomerExist, @OrderNumber\n";
			_commandLine += "\n";
			// The body runs only once, so @CustomerExist has never been fetched into and is still
			// NULL from its declaration. An empty cursor therefore leaves both variables NULL.
			_commandLine += "\t\tIF(@CustomerExist IS NULL AND @CustomerNo IS NULL)\t-- @CustomerExist är NULL om INGA RADER RETURNERAS dvs (det valda intervallet innehåller inga lediga nummer)\n";
			// RAISERROR at severity 18 does not stop the procedure. Execution continues, the
			// cursor is closed, and the procedure returns with @CustomerNo NULL.
			_commandLine += "\t\t\tRAISERROR ('All available patients number are used for this provider', 18, 1)\n";
			_commandLine += "\n";
			_commandLine += "\t\tSET @Loop = 0 -- End looping\n";
			_commandLine += "\n";
			_commandLine += "\t\tCLOSE @Patient_cursor\n";
			_commandLine += "\t\tDEALLOCATE @Patient_cursor\n";
			_commandLine += "\n";
			_commandLine += "\tEND --WEND\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Returns the script for SelectNewCustomerNoImport. That procedure gives every
		/// CustomerActor row whose ActorID appears in PatientImport a new number in its responsible
		/// employee's series.
		/// </summary>
		[OpusDB("SelectNewCustomerNoImport", 136, OpusAppVer.Opus62, 1720, OPUS.Main.OpusBuild.General)]
		public SP SelectNewCustomerNoImport()
		{
			SP sp = new SP("SelectNewCustomerNoImport", OpusAppVer.Opus62, 1720, "");

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[SelectNewCustomerNoImport]\n";
			_commandLine += "AS\n";
			_commandLine += "BEGIN\n";
			_commandLine += "DECLARE @CustomerNo int\n";
			_commandLine += "DECLARE @ActorID int\n";
			_commandLine += "DECLARE @RespEmployee_ID int\n";
			_commandLine += "DECLARE db_cursor CURSOR FOR \n";
			_commandLine += "SELECT ActorID, RespEmployee_ID \n";
			_commandLine += "FROM CustomerActor \n";
			// The actor list is fixed when the cursor opens, and the procedure takes no
			// parameters, so it acts on whatever PatientImport holds at that moment.
			_commandLine += "WHERE ActorID IN (SELECT ActorID FROM PatientImport) \n";
			_commandLine += "OPEN db_cursor  \n";
			_commandLine += "FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID\n";
			_commandLine += "WHILE @@FETCH_STATUS = 0  \n";
			_commandLine += "BEGIN  \n";
			// Actor type 1 selects the positive-number branch, with the row's RespEmployee_ID
			// choosing the NumberHolder series.
			_commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
			_commandLine += "\tSet @CustomerNo = @CustomerNo\n";
			// Each UPDATE is written before the next EXEC, so later calls see the numbers already
			// handed out in this run and pick another free one.
			_commandLine += "UPDATE CustomerActor SET CustomerNo = @CustomerNo WHERE ActorID = @ActorID\n";
			_commandLine += "       FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID \n";
			_commandLine += "END  \n";
			_commandLine += "CLOSE db_cursor  \n";
			_commandLine += "DEALLOCATE db_cursor\n";
			_commandLine += "END\n";


			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Returns the script for UpdateCustomerNoImport. It has the same cursor-and-update shape
		/// as the PatientImport variant but reads actors from CustomerImport.
		/// </summary>
		[OpusDB("UpdateCustomerNoImport", 137, OpusAppVer.Opus62, 1741, OPUS.Main.OpusBuild.General)]
		public SP UpdateCustomerNoImport()
		{
			SP sp = new SP("UpdateCustomerNoImport", OpusAppVer.Opus62, 1741, "");

			_commandLine = "";
			_commandLine += "  CREATE PROCEDURE [dbo].[UpdateCustomerNoImport]\n";
			_commandLine += "AS\n";
			_commandLine += "BEGIN\n";
			_commandLine += "DECLARE @CustomerNo int\n";
			_commandLine += "DECLARE @ActorID int\n";
			_commandLine += "DECLARE @RespEmployee_ID int\n";
			_commandLine += "DECLARE db_cursor CURSOR FOR \n";
			_commandLine += "SELECT ActorID, RespEmployee_ID \n";
			_commandLine += "FROM CustomerActor \n";
			_commandLine += "WHERE ActorID IN (SELECT ActorID FROM CustomerImport) \n";
			_commandLine += "OPEN db_cursor  \n";
			_commandLine += "FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID\n";
			_commandLine += "WHILE @@FETCH_STATUS = 0  \n";
			_commandLine += "BEGIN  \n";
			// Passing -2 as the actor type sends SelectNewCustomerNo into its negative-number
			// branch, so these actors get numbers below zero whatever the employee.
			_commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, -2, @RespEmployee_ID\n";
			_commandLine += "\tSet @CustomerNo = @CustomerNo\n";
			_commandLine += "UPDATE CustomerActor SET CustomerNo = @CustomerNo WHERE ActorID = @ActorID\n";
			_commandLine += "       FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID \n";
			_commandLine += "END  \n";
			_commandLine += "CLOSE db_cursor  \n";
			_commandLine += "DEALLOCATE db_cursor\n";
			_commandLine += "END\n";


			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Returns the script for InsertPatient. It creates one patient across MainActor,
		/// CustomerActor, PatientActor and optionally Address, in one transaction, then returns the
		/// new patient through SelectPatientByID.
		/// </summary>
		[OpusDB("InsertPatient", 485, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General)]
		public SP InsertPatient()
		{
			SP sp = new SP("InsertPatient", OpusAppVer.Opus71, 2918, "");

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[InsertPatient]\n";
			_commandLine += "(\n";
			_commandLine += "\t@PatientID int output,\n";
			// With the default of 1 the procedure picks the customer number itself, and any
			// @CustomerNo passed in is overwritten. Passing 0 keeps the caller's @CustomerNo,
			// which defaults to NULL.
			_commandLine += "\t@SetCustomerNo bit = 1,\n";
			_commandLine += "\t@RespEmployee_ID int,\n";
			_commandLine += "\t@RespBusiness_ID int,\n";
			_commandLine += "\t@Country varchar(50),\n";
			_commandLine += "\t@RegDate smalldatetime = null,\n";
			_commandLine += "\t@RevDate smalldatetime = null,\t\n";
			_commandLine += "\t@CustomerNo int = null, \n";
			_commandLine += "\t@CompanyName varchar(50),\n";
			_commandLine += "\t@OrgNo varchar(50),\n";
			_commandLine += "\t@Title varchar(20),\n";
			_commandLine += "\t@FirstName varchar(50),\n";
			_commandLine += "\t@LastName varchar(50),\n";
			_commandLine += "\t@Initials varchar(6),\n";
			_commandLine += "\t@BirthDate smalldatetime,\n";
			_commandLine += "\t@PersonalNo varchar(40),\n";
			_commandLine += "\t@Sex tinyint,\n";
			_commandLine += "\t@Active bit,\n";
			_commandLine += "\t@Quitted smalldatetime,\n";
			_commandLine += "\t@Moved smalldatetime,\n";
			_commandLine += "\t@Deceased smalldatetime,\n";
			_commandLine += "\t@Notes varchar(2000),\n";
			_commandLine += "\t@CreationType tinyint,\n";
			_commandLine += "\t@Profession varchar(50),\n";
			_commandLine += "\t@HaveNBActor bit,\n";
			_commandLine += "\t@Protected bit,\n";
			_commandLine += "\t@Email varchar(300),\n";
			_commandLine += "\t@Anestesia bit,\n";
			_commandLine += "\t@SMS bit,\n";
			_commandLine += "\t@Address1 varchar(50),\n";
			_commandLine += "\t@Address2 varchar(50),\n";
			_commandLine += "\t@PostalCode varchar(10),\n";
			_commandLine += "\t@City varchar(50),\n";
			_commandLine += "\t@MunicipalityCode varchar(4),\n";
			_commandLine += "\t@AddressDiffer bit,\n";
			_commandLine += "\t@Home varchar(30), \n";
			_commandLine += "\t@Work varchar(30), \n";
			_commandLine += "\t@Fax varchar(30), \n";
			_commandLine += "\t@Mobile varchar(30), \n";
			_commandLine += "\t@NBHealth bit,\n";
			_commandLine += "\t@BoxNo varchar(10),\n";
			_commandLine += "\t@OrthoRecord bit,\n";
			_commandLine += "\t@OrthoRetention bit,\n";
			_commandLine += "\t@OrthoRetDate smalldatetime,\n";
			_commandLine += "\t@OrthoActive bit,\n";
			_commandLine += "\t@OrthoActiveDate smalldatetime,\n";
			_commandLine += "\t@EconomicResp_ID int,\n";
			_commandLine += "\t@ShowPhone_ID int,\n";
			_commandLine += "\t@AccountNumber VarChar(20),\n";
			_commandLine += "\t@SocialSecurityOfficeNo VarChar(16),\n";
			_commandLine += "\t@PassportNo VarChar(50),\n";
			_commandLine += "\t@EUCertificateNo VarChar(50),\n";
			_commandLine += "\t@InvoicingRefNo VarChar(50),\n";
			_commandLine += "\t@Locked bit,\n";
			_commandLine += "\t@County_ID int = null, \n";
			_commandLine += "\t@Home_ID int = null, \n";
			_commandLine += "\t@Section_ID int = null, \n";
			_commandLine += "\t@ConsentToMarketing bit = 0, \n";
			_commandLine += "\t@EHFReference VarChar(50) = NULL \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "--DECLARE @CustomerNo int\n";
			_commandLine += "--Declare @ActorID int \n";
			// With XACT_ABORT ON, a run-time error in any of the inserts rolls back the whole
			// transaction, so no partial patient is left across the tables.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			// The number is picked inside the transaction, before the inserts, so the
			// CustomerActor insert below can store it.
			_commandLine += "if(@SetCustomerNo > 0)\n";
			_commandLine += "BEGIN\n";
			_commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
			_commandLine += "\tSet @CustomerNo = @CustomerNo\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			// Omitted registration and revision dates default to the current server time.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "--Declare @PatientID int \n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO MainActor\n";
			_commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile)\n";
			// The literal 1 is the actor type, which matches the type passed to
			// SelectNewCustomerNo above and so the positive number series.
			_commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
			_commandLine += "\n";
			// @@Identity is read directly after the MainActor insert. The later inserts use it as
			// ActorID, and reading it after them could pick up an identity value from one of those
			// inserts.
			_commandLine += "set @PatientID = @@Identity\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO CustomerActor\n";
			_commandLine += "   (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo, InvoicingRefNo, Locked, EHFReference)\n";
			_commandLine += "VALUES (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked, @EHFReference);\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO PatientActor\n";
			_commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo, County_ID, Home_ID, Section_ID, ConsentToMarketing)\n";
			_commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo, @County_ID, @Home_ID, @Section_ID, @ConsentToMarketing);\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// An Address row is written only when at least one of the four address fields is
			// given. It is stored with priority 1 and an empty name.
			_commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "--Exec SelectPatientByID @PatientID\n";
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @PatientID\n";
			_commandLine += "\n";
			_commandLine += "--select @PatientID as ActorID\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @@Identity\n";
			_commandLine += "--SELECT @@Identity \n";
			// This runs after COMMIT, so the result set returned to the caller shows the committed
			// patient.
			_commandLine += "  Exec SelectPatientByID @PatientID\n";

			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("InsertPatientIs", 486, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP InsertPatientIs()
		{
			SP sp = new SP("InsertPatientIs", OpusAppVer.Opus60, 0, "");

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertPatientIs   (   \n";
			_commandLine += "\t@ActorID int,   \n";
			_commandLine += "\t@SpecialDisease bit,\n";
			_commandLine += "\t@HandleInsurance bit,\n";
			_commandLine += "\t@HealthGroup varchar(2),  \n";
			_commandLine += "\t@PatientClass tinyint,\n";
			_commandLine += "\t@OrthoRefund tinyint, \n";
			_commandLine += "\t@FamilySSN varchar(11),\n";
			_commandLine += "\t@CountryCode varchar(2),\n";
			_commandLine += "\t@School_ID int,\n";
			_commandLine += "\t@MunicipalityName varchar(50)\n";
			_commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
			_commandLine += "\tINSERT INTO PatientActorIs (ActorID, SpecialDisease, HandleInsurance, HealthGroup, \n";
			_commandLine += "\t\tPatientClass, OrthoRefund, FamilySSN, CountryCode, School_ID, MunicipalityName)   \n";
			_commandLine += "\tVALUES(@ActorID, @SpecialDisease, @HandleInsurance, @HealthGroup, \n";
			_commandLine += "\t\t@PatientClass, @OrthoRefund, @FamilySSN, @CountryCode, @School_ID, @MunicipalityName)   \n";
			_commandLine += "Exec SelectPatientByID @ActorID  \n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
